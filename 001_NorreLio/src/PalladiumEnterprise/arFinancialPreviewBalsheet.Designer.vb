Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arFinancialPreviewBalsheet
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arFinancialPreviewBalsheet))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.SubAccBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJDebit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecJCredit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtFinalBal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtFinalBal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSubAccBalFinal = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LiabEquity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LiabEquity2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.LiabEquity = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalSpaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsFinancialReportPreview1 = New dsFinancialReportPreview()
        Me.Field1 = New GrapeCity.ActiveReports.Data.Field()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecJDebit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecJCredit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFinalBal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFinalBal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSubAccBalFinal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsFinancialReportPreview1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubAccBalance1, Me.Description1, Me.Balance2, Me.Balance1, Me.txtdecJDebit1, Me.txtdecJCredit1, Me.txtFinalBal1, Me.txtFinalBal2, Me.txtSubAccBalFinal})
        Me.Section3.Height = 0.2!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'SubAccBalance1
        '
        Me.SubAccBalance1.CanGrow = False
        Me.SubAccBalance1.DataField = "SubAccBalance"
        Me.SubAccBalance1.Height = 0.2!
        Me.SubAccBalance1.Left = 4.382!
        Me.SubAccBalance1.Name = "SubAccBalance1"
        Me.SubAccBalance1.OutputFormat = resources.GetString("SubAccBalance1.OutputFormat")
        Me.SubAccBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; verti" &
    "cal-align: top; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubAccBalance1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubAccBalance1.Text = "SubAccBalance"
        Me.SubAccBalance1.Top = 0!
        Me.SubAccBalance1.Width = 1.174!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.2!
        Me.Description1.Left = 0.881!
        Me.Description1.Name = "Description1"
        Me.Description1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.115028!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.177!
        Me.Balance2.Left = 3.117!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.OutputFormat = resources.GetString("Balance2.OutputFormat")
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = 0!
        Me.Balance2.Width = 1.174!
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.2!
        Me.Balance1.Left = 4.382!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat")
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = 0!
        Me.Balance1.Width = 1.173538!
        '
        'txtdecJDebit1
        '
        Me.txtdecJDebit1.DataField = "decJDebit"
        Me.txtdecJDebit1.Height = 0.2!
        Me.txtdecJDebit1.Left = 5.647!
        Me.txtdecJDebit1.Name = "txtdecJDebit1"
        Me.txtdecJDebit1.OutputFormat = resources.GetString("txtdecJDebit1.OutputFormat")
        Me.txtdecJDebit1.Style = "text-align: right"
        Me.txtdecJDebit1.Text = "txtdecJDebit1"
        Me.txtdecJDebit1.Top = 0!
        Me.txtdecJDebit1.Width = 1.341!
        '
        'txtdecJCredit1
        '
        Me.txtdecJCredit1.DataField = "decJDebit"
        Me.txtdecJCredit1.Height = 0.2!
        Me.txtdecJCredit1.Left = 7.05!
        Me.txtdecJCredit1.Name = "txtdecJCredit1"
        Me.txtdecJCredit1.OutputFormat = resources.GetString("txtdecJCredit1.OutputFormat")
        Me.txtdecJCredit1.Style = "text-align: right"
        Me.txtdecJCredit1.Text = "txtdecJCredit1"
        Me.txtdecJCredit1.Top = 0!
        Me.txtdecJCredit1.Width = 1.257001!
        '
        'txtFinalBal1
        '
        Me.txtFinalBal1.DataField = "Field1"
        Me.txtFinalBal1.Height = 0.177!
        Me.txtFinalBal1.Left = 8.435!
        Me.txtFinalBal1.Name = "txtFinalBal1"
        Me.txtFinalBal1.OutputFormat = resources.GetString("txtFinalBal1.OutputFormat")
        Me.txtFinalBal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtFinalBal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtFinalBal1.Text = "FinalBalance"
        Me.txtFinalBal1.Top = 0!
        Me.txtFinalBal1.Width = 1.315!
        '
        'txtFinalBal2
        '
        Me.txtFinalBal2.DataField = "Field1"
        Me.txtFinalBal2.Height = 0.2!
        Me.txtFinalBal2.Left = 9.838!
        Me.txtFinalBal2.Name = "txtFinalBal2"
        Me.txtFinalBal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtFinalBal2.Text = "FinalBalance"
        Me.txtFinalBal2.Top = 0!
        Me.txtFinalBal2.Width = 1.297!
        '
        'txtSubAccBalFinal
        '
        Me.txtSubAccBalFinal.CanGrow = False
        Me.txtSubAccBalFinal.DataField = "SubAccJourBalance"
        Me.txtSubAccBalFinal.Height = 0.2!
        Me.txtSubAccBalFinal.Left = 9.820001!
        Me.txtSubAccBalFinal.Name = "txtSubAccBalFinal"
        Me.txtSubAccBalFinal.OutputFormat = resources.GetString("txtSubAccBalFinal.OutputFormat")
        Me.txtSubAccBalFinal.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.txtSubAccBalFinal.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; verti" &
    "cal-align: top; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtSubAccBalFinal.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.txtSubAccBalFinal.Text = "SubAccJourBalance"
        Me.txtSubAccBalFinal.Top = 0!
        Me.txtSubAccBalFinal.Width = 1.315!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.LiabEquity1, Me.LiabEquity2})
        Me.Section4.Height = 0.3958333!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08320221!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text1.Text = "LIABILITIES AND EQUITY"
        Me.Text1.Top = 0.1145669!
        Me.Text1.Width = 1.75!
        '
        'LiabEquity1
        '
        Me.LiabEquity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity1.CanGrow = False
        Me.LiabEquity1.DataField = "=LiabEquity"
        Me.LiabEquity1.Height = 0.1536667!
        Me.LiabEquity1.Left = 4.32!
        Me.LiabEquity1.Name = "LiabEquity1"
        Me.LiabEquity1.OutputFormat = resources.GetString("LiabEquity1.OutputFormat")
        Me.LiabEquity1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity1.Text = "000000"
        Me.LiabEquity1.Top = 0.1142336!
        Me.LiabEquity1.Width = 1.236!
        '
        'LiabEquity2
        '
        Me.LiabEquity2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquity2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity2.CanGrow = False
        Me.LiabEquity2.Height = 0.1536667!
        Me.LiabEquity2.Left = 9.919001!
        Me.LiabEquity2.Name = "LiabEquity2"
        Me.LiabEquity2.OutputFormat = resources.GetString("LiabEquity2.OutputFormat")
        Me.LiabEquity2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity2.Text = "000000"
        Me.LiabEquity2.Top = 0.114!
        Me.LiabEquity2.Width = 1.236!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3, Me.Label1, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.9472222!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 6.708!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Balance Sheet As at: "" + param:AsAt + "" "" + param:Currency"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Balance Sheet As at: [AsAt] [Currency]"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 11.56667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 8.982!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.219!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.001249999!
        Me.CrossSectionBox1.Left = 0!
        Me.CrossSectionBox1.LineWeight = 0.5!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.201!
        Me.CrossSectionBox1.Top = 0.532!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0!
        Me.CrossSectionLine1.Left = 3.031!
        Me.CrossSectionLine1.LineWeight = 1!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.532!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0004166961!
        Me.CrossSectionLine2.Left = 5.647!
        Me.CrossSectionLine2.LineWeight = 1!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.5320001!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 5.960464E-08!
        Me.CrossSectionLine3.Left = 8.362!
        Me.CrossSectionLine3.LineWeight = 0.5!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.5320001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.394!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: center; vertical-align: top"
        Me.Label1.Text = vbCrLf & "Account"
        Me.Label1.Top = 0.532!
        Me.Label1.Width = 3.031!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.394!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.036!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: center; text-justify: auto; vertical-align: middle"
        Me.Label3.Text = "Before Journal"
        Me.Label3.Top = 0.532!
        Me.Label3.Width = 2.611!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.3940001!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.647!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: center; vertical-align: middle"
        Me.Label4.Text = "Journal Entry"
        Me.Label4.Top = 0.532!
        Me.Label4.Width = 2.71!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.394!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.362!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: center; vertical-align: middle; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label5.Text = "After Journal"
        Me.Label5.Top = 0.532!
        Me.Label5.Width = 2.839!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.35625!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 4.135!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Footer Text"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.086!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.823!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.1597222!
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
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.0!
        Me.GroupNameType1.Width = 2.687084!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.Grouptotal1, Me.GroupTotal2})
        Me.GroupFooterSection1.Height = 0.3972223!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text7.Text = "TOTAL "
        Me.Text7.Top = 0.08333334!
        Me.Text7.Width = 2.822667!
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.177!
        Me.Grouptotal1.Left = 4.32!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.OutputFormat = resources.GetString("Grouptotal1.OutputFormat")
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "eeeeeeeeeeeeeeeee"
        Me.Grouptotal1.Top = 0.083!
        Me.Grouptotal1.Width = 1.236!
        '
        'GroupTotal2
        '
        Me.GroupTotal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotal2.CanGrow = False
        Me.GroupTotal2.DataField = "SubAccJourBalance"
        Me.GroupTotal2.Height = 0.177!
        Me.GroupTotal2.Left = 9.919002!
        Me.GroupTotal2.Name = "GroupTotal2"
        Me.GroupTotal2.OutputFormat = resources.GetString("GroupTotal2.OutputFormat")
        Me.GroupTotal2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupTotal2.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.GroupTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal2.Text = "eeeeeeeeeeeeeeeee"
        Me.GroupTotal2.Top = 0.08299997!
        Me.GroupTotal2.Width = 1.236!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection2.DataField = "intAccClass"
        Me.GroupHeaderSection2.Height = 0.1968504!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.5!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.04724409!
        Me.AccountClass1.Width = 2.26!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.0!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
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
        'LiabEquity
        '
        Me.LiabEquity.DefaultValue = Nothing
        Me.LiabEquity.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.LiabEquity.Formula = Nothing
        Me.LiabEquity.Name = "LiabEquity"
        Me.LiabEquity.Tag = Nothing
        '
        'DecimalSpaces
        '
        Me.DecimalSpaces.DefaultValue = "0"
        Me.DecimalSpaces.Key = "DecimalSpaces"
        Me.DecimalSpaces.Prompt = Nothing
        Me.DecimalSpaces.PromptUser = False
        Me.DecimalSpaces.QueryCreated = False
        Me.DecimalSpaces.Tag = Nothing
        Me.DecimalSpaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'DsFinancialReportPreview1
        '
        Me.DsFinancialReportPreview1.DataSetName = "dsFinancialReportPreview"
        Me.DsFinancialReportPreview1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Field1
        '
        Me.Field1.DefaultValue = "0"
        Me.Field1.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.Boolean
        Me.Field1.Formula = Nothing
        Me.Field1.Name = "Field1"
        Me.Field1.Tag = Nothing
        '
        'arFinancialPreviewBalsheet
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.LiabEquity)
        Me.CalculatedFields.Add(Me.Field1)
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
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.DecimalSpaces, Me.Footer, Me.Currency})
        Me.PrintWidth = 11.221!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
            ": Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecJDebit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecJCredit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFinalBal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFinalBal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSubAccBalFinal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsFinancialReportPreview1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents SubAccBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LiabEquity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents LiabEquity As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents DecimalSpaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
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
    Friend WithEvents txtdecJCredit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtFinalBal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents AfterJournal As GrapeCity.ActiveReports.Data.Field
    Private WithEvents GroupTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents FinalBalance As GrapeCity.ActiveReports.Data.Field
    Private WithEvents LiabEquity2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Private WithEvents txtSubAccBalFinal As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtFinalBal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
