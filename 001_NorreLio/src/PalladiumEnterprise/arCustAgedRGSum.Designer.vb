Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustAgedRGSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustAgedRGSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofAmountTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount32 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount42 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Period51 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Period21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Period31 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameTerms1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmount52 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsCustAgedRGSum1 = New NorreLio.PalladiumEnterprise.dsCustAgedRGSum()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period3 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period4 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period5 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupByTerms = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ActivateWrap = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DueDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTerms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustAgedRGSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Name1, Me.AmountTotal1, Me.Amount11, Me.Amount21, Me.Amount31, Me.Amount41, Me.Amount51, Me.Description1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Name1
        '
        Me.Name1.DataField = "Name"
        Me.Name1.Height = 0.15!
        Me.Name1.Left = 0!
        Me.Name1.Name = "Name1"
        Me.Name1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Name1.Text = "Name"
        Me.Name1.Top = 0!
        Me.Name1.Width = 0.615!
        '
        'AmountTotal1
        '
        Me.AmountTotal1.CanGrow = False
        Me.AmountTotal1.DataField = "AmountTotal"
        Me.AmountTotal1.Height = 0.15!
        Me.AmountTotal1.Left = 2.017!
        Me.AmountTotal1.Name = "AmountTotal1"
        Me.AmountTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.AmountTotal1.Text = "AmountTotal"
        Me.AmountTotal1.Top = 0!
        Me.AmountTotal1.Width = 0.9170001!
        '
        'Amount11
        '
        Me.Amount11.CanGrow = False
        Me.Amount11.DataField = "Amount1"
        Me.Amount11.Height = 0.15!
        Me.Amount11.Left = 3.003!
        Me.Amount11.Name = "Amount11"
        Me.Amount11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount11.Text = "Amount1"
        Me.Amount11.Top = 0!
        Me.Amount11.Width = 0.917!
        '
        'Amount21
        '
        Me.Amount21.CanGrow = False
        Me.Amount21.DataField = "Amount2"
        Me.Amount21.Height = 0.15!
        Me.Amount21.Left = 3.958!
        Me.Amount21.Name = "Amount21"
        Me.Amount21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount21.Text = "Amount2"
        Me.Amount21.Top = 0!
        Me.Amount21.Width = 0.9166667!
        '
        'Amount31
        '
        Me.Amount31.CanGrow = False
        Me.Amount31.DataField = "Amount3"
        Me.Amount31.Height = 0.15!
        Me.Amount31.Left = 4.944445!
        Me.Amount31.Name = "Amount31"
        Me.Amount31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount31.Text = "Amount3"
        Me.Amount31.Top = 0!
        Me.Amount31.Width = 0.9166667!
        '
        'Amount41
        '
        Me.Amount41.CanGrow = False
        Me.Amount41.DataField = "Amount4"
        Me.Amount41.Height = 0.15!
        Me.Amount41.Left = 5.930555!
        Me.Amount41.Name = "Amount41"
        Me.Amount41.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount41.Text = "Amount4"
        Me.Amount41.Top = 0!
        Me.Amount41.Width = 0.9166667!
        '
        'Amount51
        '
        Me.Amount51.CanGrow = False
        Me.Amount51.DataField = "Amount5"
        Me.Amount51.Height = 0.15!
        Me.Amount51.Left = 6.916667!
        Me.Amount51.Name = "Amount51"
        Me.Amount51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount51.Text = "Amount5"
        Me.Amount51.Top = 0!
        Me.Amount51.Width = 0.9166667!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 0.6666667!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 1.302083!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofAmountTotal2, Me.SumofAmount12, Me.SumofAmount22, Me.SumofAmount32, Me.SumofAmount42, Me.SumofAmount51})
        Me.Section4.Height = 0.3979166!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.15!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Outstanding:"
        Me.Text1.Top = 0.135!
        Me.Text1.Width = 7.833!
        '
        'SumofAmountTotal2
        '
        Me.SumofAmountTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmountTotal2.CanGrow = False
        Me.SumofAmountTotal2.DataField = "AmountTotal"
        Me.SumofAmountTotal2.Height = 0.15!
        Me.SumofAmountTotal2.Left = 2.017!
        Me.SumofAmountTotal2.Name = "SumofAmountTotal2"
        Me.SumofAmountTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal2.SummaryGroup = "Section1"
        Me.SumofAmountTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmountTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmountTotal2.Text = "Sum ({tblCustomerAged.AmountTotal})"
        Me.SumofAmountTotal2.Top = 0.135!
        Me.SumofAmountTotal2.Width = 0.9170001!
        '
        'SumofAmount12
        '
        Me.SumofAmount12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount12.CanGrow = False
        Me.SumofAmount12.DataField = "Amount1"
        Me.SumofAmount12.Height = 0.15!
        Me.SumofAmount12.Left = 3.003!
        Me.SumofAmount12.Name = "SumofAmount12"
        Me.SumofAmount12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount12.SummaryGroup = "Section1"
        Me.SumofAmount12.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount12.Text = "Sum ({tblCustomerAged.Amount1})"
        Me.SumofAmount12.Top = 0.135!
        Me.SumofAmount12.Width = 0.917!
        '
        'SumofAmount22
        '
        Me.SumofAmount22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount22.CanGrow = False
        Me.SumofAmount22.DataField = "Amount2"
        Me.SumofAmount22.Height = 0.15!
        Me.SumofAmount22.Left = 3.958!
        Me.SumofAmount22.Name = "SumofAmount22"
        Me.SumofAmount22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount22.SummaryGroup = "Section1"
        Me.SumofAmount22.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount22.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount22.Text = "Sum ({tblCustomerAged.Amount2})"
        Me.SumofAmount22.Top = 0.135!
        Me.SumofAmount22.Width = 0.9166667!
        '
        'SumofAmount32
        '
        Me.SumofAmount32.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount32.CanGrow = False
        Me.SumofAmount32.DataField = "Amount3"
        Me.SumofAmount32.Height = 0.15!
        Me.SumofAmount32.Left = 4.944445!
        Me.SumofAmount32.Name = "SumofAmount32"
        Me.SumofAmount32.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount32.SummaryGroup = "Section1"
        Me.SumofAmount32.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount32.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount32.Text = "Sum ({tblCustomerAged.Amount3})"
        Me.SumofAmount32.Top = 0.135!
        Me.SumofAmount32.Width = 0.9166667!
        '
        'SumofAmount42
        '
        Me.SumofAmount42.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount42.CanGrow = False
        Me.SumofAmount42.DataField = "Amount4"
        Me.SumofAmount42.Height = 0.15!
        Me.SumofAmount42.Left = 5.930555!
        Me.SumofAmount42.Name = "SumofAmount42"
        Me.SumofAmount42.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount42.SummaryGroup = "Section1"
        Me.SumofAmount42.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount42.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount42.Text = "Sum ({tblCustomerAged.Amount4})"
        Me.SumofAmount42.Top = 0.135!
        Me.SumofAmount42.Width = 0.9166667!
        '
        'SumofAmount51
        '
        Me.SumofAmount51.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofAmount51.CanGrow = False
        Me.SumofAmount51.DataField = "Amount5"
        Me.SumofAmount51.Height = 0.15!
        Me.SumofAmount51.Left = 6.916!
        Me.SumofAmount51.Name = "SumofAmount51"
        Me.SumofAmount51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount51.SummaryGroup = "Section1"
        Me.SumofAmount51.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofAmount51.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofAmount51.Text = "Sum ({tblCustomerAged.Amount5})"
        Me.SumofAmount51.Top = 0.135!
        Me.SumofAmount51.Width = 0.9166667!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.Period51, Me.Period21, Me.Period31, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4})
        Me.Section2.Height = 0.7673611!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.833!
        '
        'Text13
        '
        Me.Text13.DataField = "=""Aged Receivables Summary As at "" + param:AsAt"
        Me.Text13.Height = 0.1534722!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Aged Receivables Summary As at [AsAt]"
        Me.Text13.Top = 0.3333333!
        Me.Text13.Width = 7.833!
        '
        'Period51
        '
        Me.Period51.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period51.DataField = "=param:Period5"
        Me.Period51.Height = 0.15!
        Me.Period51.HyperLink = Nothing
        Me.Period51.Left = 6.916667!
        Me.Period51.Name = "Period51"
        Me.Period51.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Period51.Text = "Period5"
        Me.Period51.Top = 0.592!
        Me.Period51.Width = 0.9166667!
        '
        'Period21
        '
        Me.Period21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period21.DataField = "=param:Period2"
        Me.Period21.Height = 0.15!
        Me.Period21.HyperLink = Nothing
        Me.Period21.Left = 3.958!
        Me.Period21.Name = "Period21"
        Me.Period21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Period21.Text = "Period2"
        Me.Period21.Top = 0.592!
        Me.Period21.Width = 0.9166667!
        '
        'Period31
        '
        Me.Period31.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Period31.DataField = "=param:Period3"
        Me.Period31.Height = 0.15!
        Me.Period31.HyperLink = Nothing
        Me.Period31.Left = 4.944445!
        Me.Period31.Name = "Period31"
        Me.Period31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Period31.Text = "Period3"
        Me.Period31.Top = 0.592!
        Me.Period31.Width = 0.9166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.833001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Name"
        Me.Label1.Top = 0.592!
        Me.Label1.Width = 1.969!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.017!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Total"
        Me.Label2.Top = 0.592!
        Me.Label2.Width = 0.9170001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.003!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Current"
        Me.Label3.Top = 0.592!
        Me.Label3.Width = 0.917!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.DataField = "=param:Period4"
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.931!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Period4"
        Me.Label4.Top = 0.592!
        Me.Label4.Width = 0.9166667!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Ledger Co.® - ©2017 (www.contoso-ledger.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.833!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
        Me.GroupHeaderSection2.DataField = "Grouping"
        Me.GroupHeaderSection2.Height = 0.18!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameGrouping1
        '
        Me.GroupNameGrouping1.CanGrow = False
        Me.GroupNameGrouping1.DataField = "Grouping"
        Me.GroupNameGrouping1.Height = 0.17!
        Me.GroupNameGrouping1.Left = 0!
        Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
        Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-size: 9.75pt; font-weight: bold; tex" &
    "t-align: left"
        Me.GroupNameGrouping1.Text = "GroupName Grouping"
        Me.GroupNameGrouping1.Top = 0!
        Me.GroupNameGrouping1.Width = 7.833!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTerms1})
        Me.GroupHeaderSection1.DataField = "Terms"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameTerms1
        '
        Me.GroupNameTerms1.DataField = "Terms"
        Me.GroupNameTerms1.Height = 0.15!
        Me.GroupNameTerms1.Left = 0!
        Me.GroupNameTerms1.Name = "GroupNameTerms1"
        Me.GroupNameTerms1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameTerms1.Text = "GroupName Terms"
        Me.GroupNameTerms1.Top = 0!
        Me.GroupNameTerms1.Width = 7.833!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmount52, Me.SumofAmountTotal1, Me.SumofAmount11, Me.SumofAmount21, Me.SumofAmount31, Me.SumofAmount41})
        Me.GroupFooterSection1.Height = 0.2881944!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmount52
        '
        Me.SumofAmount52.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount52.CanGrow = False
        Me.SumofAmount52.DataField = "Amount5"
        Me.SumofAmount52.Height = 0.15!
        Me.SumofAmount52.Left = 6.916667!
        Me.SumofAmount52.Name = "SumofAmount52"
        Me.SumofAmount52.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount52.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount52.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount52.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount52.Text = "Sum ({tblCustomerAged.Amount5}, {tblCustomerAged.Terms})"
        Me.SumofAmount52.Top = 0.062!
        Me.SumofAmount52.Width = 0.9166667!
        '
        'SumofAmountTotal1
        '
        Me.SumofAmountTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmountTotal1.CanGrow = False
        Me.SumofAmountTotal1.DataField = "AmountTotal"
        Me.SumofAmountTotal1.Height = 0.15!
        Me.SumofAmountTotal1.Left = 2.017!
        Me.SumofAmountTotal1.Name = "SumofAmountTotal1"
        Me.SumofAmountTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmountTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmountTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmountTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmountTotal1.Text = "Sum ({tblCustomerAged.AmountTotal}, {tblCustomerAged.Terms})"
        Me.SumofAmountTotal1.Top = 0.062!
        Me.SumofAmountTotal1.Width = 0.917!
        '
        'SumofAmount11
        '
        Me.SumofAmount11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount11.CanGrow = False
        Me.SumofAmount11.DataField = "Amount1"
        Me.SumofAmount11.Height = 0.15!
        Me.SumofAmount11.Left = 3.003!
        Me.SumofAmount11.Name = "SumofAmount11"
        Me.SumofAmount11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount11.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount11.Text = "Sum ({tblCustomerAged.Amount1}, {tblCustomerAged.Terms})"
        Me.SumofAmount11.Top = 0.062!
        Me.SumofAmount11.Width = 0.917!
        '
        'SumofAmount21
        '
        Me.SumofAmount21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount21.CanGrow = False
        Me.SumofAmount21.DataField = "Amount2"
        Me.SumofAmount21.Height = 0.15!
        Me.SumofAmount21.Left = 3.958!
        Me.SumofAmount21.Name = "SumofAmount21"
        Me.SumofAmount21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount21.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount21.Text = "Sum ({tblCustomerAged.Amount2}, {tblCustomerAged.Terms})"
        Me.SumofAmount21.Top = 0.062!
        Me.SumofAmount21.Width = 0.9166667!
        '
        'SumofAmount31
        '
        Me.SumofAmount31.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount31.CanGrow = False
        Me.SumofAmount31.DataField = "Amount3"
        Me.SumofAmount31.Height = 0.15!
        Me.SumofAmount31.Left = 4.944445!
        Me.SumofAmount31.Name = "SumofAmount31"
        Me.SumofAmount31.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount31.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount31.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount31.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount31.Text = "Sum ({tblCustomerAged.Amount3}, {tblCustomerAged.Terms})"
        Me.SumofAmount31.Top = 0.062!
        Me.SumofAmount31.Width = 0.9166667!
        '
        'SumofAmount41
        '
        Me.SumofAmount41.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmount41.CanGrow = False
        Me.SumofAmount41.DataField = "Amount4"
        Me.SumofAmount41.Height = 0.15!
        Me.SumofAmount41.Left = 5.930555!
        Me.SumofAmount41.Name = "SumofAmount41"
        Me.SumofAmount41.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofAmount41.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmount41.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmount41.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmount41.Text = "Sum ({tblCustomerAged.Amount4}, {tblCustomerAged.Terms})"
        Me.SumofAmount41.Top = 0.062!
        Me.SumofAmount41.Width = 0.9166667!
        '
        'DsCustAgedRGSum1
        '
        Me.DsCustAgedRGSum1.DataSetName = "dsCustAgedRGSum"
        Me.DsCustAgedRGSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'AsAt
        '
        Me.AsAt.DefaultValue = ""
        Me.AsAt.Key = "AsAt"
        Me.AsAt.Prompt = Nothing
        Me.AsAt.PromptUser = False
        Me.AsAt.QueryCreated = False
        Me.AsAt.Tag = Nothing
        Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period2
        '
        Me.Period2.DefaultValue = ""
        Me.Period2.Key = "Period2"
        Me.Period2.Prompt = Nothing
        Me.Period2.PromptUser = False
        Me.Period2.QueryCreated = False
        Me.Period2.Tag = Nothing
        Me.Period2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period3
        '
        Me.Period3.DefaultValue = ""
        Me.Period3.Key = "Period3"
        Me.Period3.Prompt = Nothing
        Me.Period3.PromptUser = False
        Me.Period3.QueryCreated = False
        Me.Period3.Tag = Nothing
        Me.Period3.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period4
        '
        Me.Period4.DefaultValue = ""
        Me.Period4.Key = "Period4"
        Me.Period4.Prompt = Nothing
        Me.Period4.PromptUser = False
        Me.Period4.QueryCreated = False
        Me.Period4.Tag = Nothing
        Me.Period4.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Period5
        '
        Me.Period5.DefaultValue = ""
        Me.Period5.Key = "Period5"
        Me.Period5.Prompt = Nothing
        Me.Period5.PromptUser = False
        Me.Period5.QueryCreated = False
        Me.Period5.Tag = Nothing
        Me.Period5.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'GroupByTerms
        '
        Me.GroupByTerms.DefaultValue = ""
        Me.GroupByTerms.Key = "GroupByTerms"
        Me.GroupByTerms.Prompt = Nothing
        Me.GroupByTerms.PromptUser = False
        Me.GroupByTerms.QueryCreated = False
        Me.GroupByTerms.Tag = Nothing
        Me.GroupByTerms.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ActivateWrap
        '
        Me.ActivateWrap.DefaultValue = ""
        Me.ActivateWrap.Key = "ActivateWrap"
        Me.ActivateWrap.Prompt = Nothing
        Me.ActivateWrap.PromptUser = False
        Me.ActivateWrap.QueryCreated = False
        Me.ActivateWrap.Tag = Nothing
        Me.ActivateWrap.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Boolean
        '
        'DueDate
        '
        Me.DueDate.DefaultValue = ""
        Me.DueDate.Key = "DueDate"
        Me.DueDate.Prompt = Nothing
        Me.DueDate.PromptUser = False
        Me.DueDate.QueryCreated = False
        Me.DueDate.Tag = Nothing
        Me.DueDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Boolean
        '
        'arCustAgedRGSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomerAged"
        Me.DataSource = Me.DsCustAgedRGSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1972222!
        Me.PageSettings.Margins.Left = 0.1972222!
        Me.PageSettings.Margins.Right = 0.1972222!
        Me.PageSettings.Margins.Top = 0.1972222!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.Period2, Me.Period3, Me.Period4, Me.Period5, Me.ReportFooter, Me.DecimalPlaces, Me.GroupByTerms, Me.ActivateWrap, Me.DueDate})
        Me.PrintWidth = 7.872222!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl" &
            "ack; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Name1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTerms1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustAgedRGSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofAmountTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount32 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount42 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofAmount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Period51 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Period21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Period31 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameTerms1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmount52 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsCustAgedRGSum1 As dsCustAgedRGSum
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period3 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period4 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period5 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents GroupByTerms As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents ActivateWrap As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DueDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
