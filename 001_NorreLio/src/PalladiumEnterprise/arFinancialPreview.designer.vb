Option Strict Off
Option Explicit On
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arFinancialPreview
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arFinancialPreview))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnboundString2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJDebit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJDebit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumDebit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecSumDebit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubAccJourBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox()
        Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupSeqDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupSeqTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupSeqTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTypeDescTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalRevenue = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpense = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalCostOfSales = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalInterest = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalTax = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalRevenueGP = New GrapeCity.ActiveReports.Data.Field()
        Me.DsFinancialReportPreview1 = New dsFinancialReportPreview()
        Me.TotalFPRevenue = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalFPCostOfSales = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalFPInterest = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalFPTax = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalFPRevenueGP = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalFPExpense = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnboundString2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecJDebit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecJDebit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecSumDebit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecSumDebit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubAccJourBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupSeqTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsFinancialReportPreview1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Balance2, Me.SubAccBalance1, Me.UnboundString2, Me.txtdecJDebit1, Me.txtdecJDebit2, Me.txtdecSumDebit1, Me.txtdecSumDebit2, Me.txtSubAccJourBalance1})
        Me.Section3.Height = 0.1771654!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.174!
        Me.Balance1.Left = 4.248!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat")
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.ShrinkToFit = True
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = 0.0!
        Me.Balance1.Width = 1.223!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.177!
        Me.Balance2.Left = 2.956!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.OutputFormat = resources.GetString("Balance2.OutputFormat")
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.ShrinkToFit = True
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = 0.0!
        Me.Balance2.Width = 1.223!
        '
        'SubAccBalance1
        '
        Me.SubAccBalance1.CanGrow = False
        Me.SubAccBalance1.DataField = "SubAccBalance"
        Me.SubAccBalance1.Height = 0.177!
        Me.SubAccBalance1.Left = 4.258!
        Me.SubAccBalance1.Name = "SubAccBalance1"
        Me.SubAccBalance1.OutputFormat = resources.GetString("SubAccBalance1.OutputFormat")
        Me.SubAccBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance1.ShrinkToFit = True
        Me.SubAccBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SubAccBalance1.Text = "SubAccBalance"
        Me.SubAccBalance1.Top = 0.0!
        Me.SubAccBalance1.Width = 1.223!
        '
        'UnboundString2
        '
        Me.UnboundString2.CanGrow = False
        Me.UnboundString2.DataField = "'= [@UnboundString2]"
        Me.UnboundString2.Height = 0.1771654!
        Me.UnboundString2.Left = 0.6670001!
        Me.UnboundString2.Name = "UnboundString2"
        Me.UnboundString2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: char-wrap"
        Me.UnboundString2.Text = "'= [@UnboundString2]"
        Me.UnboundString2.Top = 0.0!
        Me.UnboundString2.Width = 2.186666!
        '
        'txtdecJDebit1
        '
        Me.txtdecJDebit1.DataField = "decJDebit"
        Me.txtdecJDebit1.Height = 0.2!
        Me.txtdecJDebit1.Left = 5.594!
        Me.txtdecJDebit1.Name = "txtdecJDebit1"
        Me.txtdecJDebit1.OutputFormat = resources.GetString("txtdecJDebit1.OutputFormat")
        Me.txtdecJDebit1.Style = "text-align: right"
        Me.txtdecJDebit1.Text = "txtdecJDebit1"
        Me.txtdecJDebit1.Top = 0.0!
        Me.txtdecJDebit1.Width = 1.354!
        '
        'txtdecJDebit2
        '
        Me.txtdecJDebit2.DataField = "decJDebit"
        Me.txtdecJDebit2.Height = 0.2!
        Me.txtdecJDebit2.Left = 7.0!
        Me.txtdecJDebit2.Name = "txtdecJDebit2"
        Me.txtdecJDebit2.OutputFormat = resources.GetString("txtdecJDebit2.OutputFormat")
        Me.txtdecJDebit2.Style = "text-align: right"
        Me.txtdecJDebit2.Text = "txtdecJDebit2"
        Me.txtdecJDebit2.Top = 0.0!
        Me.txtdecJDebit2.Width = 1.29!
        '
        'txtdecSumDebit1
        '
        Me.txtdecSumDebit1.DataField = "decSumDebit"
        Me.txtdecSumDebit1.Height = 0.2!
        Me.txtdecSumDebit1.Left = 8.396001!
        Me.txtdecSumDebit1.Name = "txtdecSumDebit1"
        Me.txtdecSumDebit1.OutputFormat = resources.GetString("txtdecSumDebit1.OutputFormat")
        Me.txtdecSumDebit1.Style = "text-align: right"
        Me.txtdecSumDebit1.Text = "txtdecSumDebit1"
        Me.txtdecSumDebit1.Top = 0.0!
        Me.txtdecSumDebit1.Width = 1.363999!
        '
        'txtdecSumDebit2
        '
        Me.txtdecSumDebit2.DataField = "decSumDebit"
        Me.txtdecSumDebit2.Height = 0.2!
        Me.txtdecSumDebit2.Left = 9.801001!
        Me.txtdecSumDebit2.Name = "txtdecSumDebit2"
        Me.txtdecSumDebit2.OutputFormat = resources.GetString("txtdecSumDebit2.OutputFormat")
        Me.txtdecSumDebit2.Style = "text-align: right"
        Me.txtdecSumDebit2.Text = "txtdecSumDebit2"
        Me.txtdecSumDebit2.Top = 0.0!
        Me.txtdecSumDebit2.Width = 1.364!
        '
        'txtSubAccJourBalance1
        '
        Me.txtSubAccJourBalance1.DataField = "SubAccJourBalance"
        Me.txtSubAccJourBalance1.Height = 0.2!
        Me.txtSubAccJourBalance1.Left = 9.801001!
        Me.txtSubAccJourBalance1.Name = "txtSubAccJourBalance1"
        Me.txtSubAccJourBalance1.OutputFormat = resources.GetString("txtSubAccJourBalance1.OutputFormat")
        Me.txtSubAccJourBalance1.Style = "background-color: White; text-align: right"
        Me.txtSubAccJourBalance1.Text = "txtSubAccJourBalance1"
        Me.txtSubAccJourBalance1.Top = 0.0!
        Me.txtSubAccJourBalance1.Width = 1.364!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1736111!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.Label1, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.9!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496666!
        Me.CoName1.Left = 0.167!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.031!
        Me.CoName1.Width = 8.479334!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Income Statement "" + param:StartDate + "" to "" + param:FinishDate + "" "" + para" &
    "m:Currency"
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Income Statement From "
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 10.97933!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979166!
        Me.ReportInfo1.Left = 8.820001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.04!
        Me.ReportInfo1.Width = 2.396!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0!
        Me.CrossSectionBox1.Left = 0.0!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.221!
        Me.CrossSectionBox1.Top = 0.5!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.0!
        Me.CrossSectionLine1.Left = 2.906!
        Me.CrossSectionLine1.LineWeight = 0.5!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.5!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0!
        Me.CrossSectionLine2.Left = 5.529!
        Me.CrossSectionLine2.LineWeight = 0.5!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.4999932!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        Me.CrossSectionLine3.Left = 8.344001!
        Me.CrossSectionLine3.LineWeight = 0.5!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.5!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.394!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: center; vertical-align: top"
        Me.Label1.Text = vbCrLf + "Account"
        Me.Label1.Top = 0.502!
        Me.Label1.Width = 2.906!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.394!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.906!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: center; text-justify: auto; vertical-align: middle"
        Me.Label3.Text = "Before Journal"
        Me.Label3.Top = 0.502!
        Me.Label3.Width = 2.611!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.3940002!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.529!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: center; vertical-align: middle"
        Me.Label4.Text = "Journal Entry"
        Me.Label4.Top = 0.502!
        Me.Label4.Width = 2.8!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.394!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.334001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: center; vertical-align: middle; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label5.Text = "After Journal"
        Me.Label5.Top = 0.502!
        Me.Label5.Width = 2.887!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.373!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.198!
        Me.ReportInfo2.Left = 0.167!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.687!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.DataField = "GroupSeq"
        Me.GroupHeaderSection2.Height = 0.0!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupSeqDesc1, Me.GroupSeqTotal1, Me.GroupSeqTotal2})
        Me.GroupFooterSection2.Height = 0.3194444!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupSeqDesc1
        '
        Me.GroupSeqDesc1.CanGrow = False
        Me.GroupSeqDesc1.DataField = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Height = 0.174874!
        Me.GroupSeqDesc1.Left = 0.1666667!
        Me.GroupSeqDesc1.Name = "GroupSeqDesc1"
        Me.GroupSeqDesc1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupSeqDesc1.Text = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Top = 0.08333334!
        Me.GroupSeqDesc1.Width = 2.687333!
        '
        'GroupSeqTotal1
        '
        Me.GroupSeqTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal1.CanGrow = False
        Me.GroupSeqTotal1.DataField = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal1.Height = 0.174874!
        Me.GroupSeqTotal1.Left = 2.956!
        Me.GroupSeqTotal1.Name = "GroupSeqTotal1"
        Me.GroupSeqTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupSeqTotal1.ShrinkToFit = True
        Me.GroupSeqTotal1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.GroupSeqTotal1.Text = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal1.Top = 0.083!
        Me.GroupSeqTotal1.Width = 2.515!
        '
        'GroupSeqTotal2
        '
        Me.GroupSeqTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupSeqTotal2.CanGrow = False
        Me.GroupSeqTotal2.DataField = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal2.Height = 0.175!
        Me.GroupSeqTotal2.Left = 8.396001!
        Me.GroupSeqTotal2.Name = "GroupSeqTotal2"
        Me.GroupSeqTotal2.OutputFormat = resources.GetString("GroupSeqTotal2.OutputFormat")
        Me.GroupSeqTotal2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupSeqTotal2.ShrinkToFit = True
        Me.GroupSeqTotal2.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.GroupSeqTotal2.Text = "'= [@GroupSeqTotal]"
        Me.GroupSeqTotal2.Top = 0.083!
        Me.GroupSeqTotal2.Width = 2.769!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2784722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupTypeDesc1
        '
        Me.GroupTypeDesc1.CanGrow = False
        Me.GroupTypeDesc1.DataField = "'= [@GroupTypeDesc]"
        Me.GroupTypeDesc1.Height = 0.1597222!
        Me.GroupTypeDesc1.Left = 0.1666667!
        Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
        Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupTypeDesc1.Text = "'= [@GroupTypeDesc]"
        Me.GroupTypeDesc1.Top = 0.08333334!
        Me.GroupTypeDesc1.Width = 2.687333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Grouptotal1, Me.GroupTypeDescTotal1, Me.GroupTotal2, Me.TextBox1})
        Me.GroupFooterSection1.Height = 0.2305556!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.1638504!
        Me.Grouptotal1.Left = 2.956!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.ShrinkToFit = True
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.05157481!
        Me.Grouptotal1.Width = 2.514929!
        '
        'GroupTypeDescTotal1
        '
        Me.GroupTypeDescTotal1.CanGrow = False
        Me.GroupTypeDescTotal1.DataField = "'= [@GroupTypeDescTotal]"
        Me.GroupTypeDescTotal1.Height = 0.1638504!
        Me.GroupTypeDescTotal1.Left = 0.1665961!
        Me.GroupTypeDescTotal1.Name = "GroupTypeDescTotal1"
        Me.GroupTypeDescTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupTypeDescTotal1.Text = "'= [@GroupTypeDescTotal]"
        Me.GroupTypeDescTotal1.Top = 0.05190815!
        Me.GroupTypeDescTotal1.Width = 2.687333!
        '
        'GroupTotal2
        '
        Me.GroupTotal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotal2.CanGrow = False
        Me.GroupTotal2.DataField = "decSumDebit"
        Me.GroupTotal2.Height = 0.164!
        Me.GroupTotal2.Left = 8.396001!
        Me.GroupTotal2.Name = "GroupTotal2"
        Me.GroupTotal2.OutputFormat = resources.GetString("GroupTotal2.OutputFormat")
        Me.GroupTotal2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotal2.ShrinkToFit = True
        Me.GroupTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.GroupTotal2.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal2.Text = "{#Grouptotal}"
        Me.GroupTotal2.Top = 0.052!
        Me.GroupTotal2.Width = 2.769!
        '
        'TextBox1
        '
        Me.TextBox1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "decSumDebit"
        Me.TextBox1.Height = 0.164!
        Me.TextBox1.Left = 8.396001!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TextBox1.ShrinkToFit = True
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TextBox1.SummaryGroup = "GroupHeaderSection1"
        Me.TextBox1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TextBox1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TextBox1.Text = "{#Grouptotal}"
        Me.TextBox1.Top = 0.051!
        Me.TextBox1.Width = 2.769!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection3.DataField = "intAccClass"
        Me.GroupHeaderSection3.Height = 0.1954722!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.427!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.042!
        Me.AccountClass1.Width = 2.426666!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.1875!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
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
        'TotalRevenue
        '
        Me.TotalRevenue.DefaultValue = "0"
        Me.TotalRevenue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenue.Formula = Nothing
        Me.TotalRevenue.Name = "TotalRevenue"
        Me.TotalRevenue.Tag = Nothing
        '
        'TotalExpense
        '
        Me.TotalExpense.DefaultValue = "0"
        Me.TotalExpense.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpense.Formula = Nothing
        Me.TotalExpense.Name = "TotalExpense"
        Me.TotalExpense.Tag = Nothing
        '
        'TotalCostOfSales
        '
        Me.TotalCostOfSales.DefaultValue = "0"
        Me.TotalCostOfSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalCostOfSales.Formula = Nothing
        Me.TotalCostOfSales.Name = "TotalCostOfSales"
        Me.TotalCostOfSales.Tag = Nothing
        '
        'TotalInterest
        '
        Me.TotalInterest.DefaultValue = "0"
        Me.TotalInterest.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalInterest.Formula = Nothing
        Me.TotalInterest.Name = "TotalInterest"
        Me.TotalInterest.Tag = Nothing
        '
        'TotalTax
        '
        Me.TotalTax.DefaultValue = "0"
        Me.TotalTax.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalTax.Formula = Nothing
        Me.TotalTax.Name = "TotalTax"
        Me.TotalTax.Tag = Nothing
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
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'TotalRevenueGP
        '
        Me.TotalRevenueGP.DefaultValue = Nothing
        Me.TotalRevenueGP.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenueGP.Formula = Nothing
        Me.TotalRevenueGP.Name = "TotalRevenueGP"
        Me.TotalRevenueGP.Tag = Nothing
        '
        'DsFinancialReportPreview1
        '
        Me.DsFinancialReportPreview1.DataSetName = "dsFinancialReportPreview"
        Me.DsFinancialReportPreview1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TotalFPRevenue
        '
        Me.TotalFPRevenue.DefaultValue = "0"
        Me.TotalFPRevenue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPRevenue.Formula = Nothing
        Me.TotalFPRevenue.Name = "TotalFPRevenue"
        Me.TotalFPRevenue.Tag = Nothing
        '
        'TotalFPCostOfSales
        '
        Me.TotalFPCostOfSales.DefaultValue = "0"
        Me.TotalFPCostOfSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPCostOfSales.Formula = Nothing
        Me.TotalFPCostOfSales.Name = "TotalFPCostOfSales"
        Me.TotalFPCostOfSales.Tag = Nothing
        '
        'TotalFPInterest
        '
        Me.TotalFPInterest.DefaultValue = "0"
        Me.TotalFPInterest.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPInterest.Formula = Nothing
        Me.TotalFPInterest.Name = "TotalFPInterest"
        Me.TotalFPInterest.Tag = Nothing
        '
        'TotalFPTax
        '
        Me.TotalFPTax.DefaultValue = "0"
        Me.TotalFPTax.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPTax.Formula = Nothing
        Me.TotalFPTax.Name = "TotalFPTax"
        Me.TotalFPTax.Tag = Nothing
        '
        'TotalFPRevenueGP
        '
        Me.TotalFPRevenueGP.DefaultValue = "0"
        Me.TotalFPRevenueGP.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPRevenueGP.Formula = Nothing
        Me.TotalFPRevenueGP.Name = "TotalFPRevenueGP"
        Me.TotalFPRevenueGP.Tag = Nothing
        '
        'TotalFPExpense
        '
        Me.TotalFPExpense.DefaultValue = "0"
        Me.TotalFPExpense.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalFPExpense.Formula = Nothing
        Me.TotalFPExpense.Name = "TotalFPExpense"
        Me.TotalFPExpense.Tag = Nothing
        '
        'arFinancialPreview
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.TotalRevenue)
        Me.CalculatedFields.Add(Me.TotalExpense)
        Me.CalculatedFields.Add(Me.TotalCostOfSales)
        Me.CalculatedFields.Add(Me.TotalInterest)
        Me.CalculatedFields.Add(Me.TotalTax)
        Me.CalculatedFields.Add(Me.TotalRevenueGP)
        Me.CalculatedFields.Add(Me.TotalFPRevenue)
        Me.CalculatedFields.Add(Me.TotalFPCostOfSales)
        Me.CalculatedFields.Add(Me.TotalFPInterest)
        Me.CalculatedFields.Add(Me.TotalFPTax)
        Me.CalculatedFields.Add(Me.TotalFPRevenueGP)
        Me.CalculatedFields.Add(Me.TotalFPExpense)
        Me.DataMember = "dtFinancialReportPreview"
        Me.DataSource = Me.DsFinancialReportPreview1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.Footer, Me.Currency})
        Me.PrintWidth = 11.221!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; col" &
            "or: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnboundString2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecJDebit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecJDebit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecSumDebit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecSumDebit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubAccJourBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsFinancialReportPreview1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnboundString2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupSeqDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupSeqTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTypeDescTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents TotalRevenue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpense As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalCostOfSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalInterest As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field3 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalTax As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents TotalRevenueGP As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents DsFinancialReportPreview1 As dsFinancialReportPreview
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtdecJDebit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecJDebit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumDebit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecSumDebit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtSubAccJourBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupSeqTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents TotalFPRevenue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalFPCostOfSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalFPInterest As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalFPTax As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalFPRevenueGP As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalFPExpense As GrapeCity.ActiveReports.Data.Field
End Class
End Namespace
