Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arRecon
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arRecon))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Comment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Deposits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Withdrawls1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofDeposits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofWithdrawls1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.strHeading1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsRecon1 = New NorreLio.PalladiumEnterprise.dsRecon()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DocDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StatStart = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StatEnd = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.OpenBal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CloseBal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Comments = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.IntExp = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.IntIncome = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Account = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Resolved = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Column1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Column2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strHeading = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.LedgerBalance = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StatementBalance = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Deposits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Withdrawls1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofDeposits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofWithdrawls1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strHeading1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsRecon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.ColumnSpacing = 0!
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Source1, Me.Date1, Me.Comment1, Me.Deposits1, Me.Withdrawls1})
        Me.Section3.Height = 0.1597222!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1700788!
        Me.Source1.Left = 0.09375!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = 0!
        Me.Source1.Width = 1.59375!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1700788!
        Me.Date1.Left = 1.739583!
        Me.Date1.Name = "Date1"
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 0.9583333!
        '
        'Comment1
        '
        Me.Comment1.DataField = "Comment"
        Me.Comment1.Height = 0.1700788!
        Me.Comment1.Left = 2.791667!
        Me.Comment1.Name = "Comment1"
        Me.Comment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Comment1.Text = "Comment"
        Me.Comment1.Top = 0!
        Me.Comment1.Width = 2.385417!
        '
        'Deposits1
        '
        Me.Deposits1.CanGrow = False
        Me.Deposits1.DataField = "Deposits"
        Me.Deposits1.Height = 0.1700788!
        Me.Deposits1.Left = 5.260417!
        Me.Deposits1.Name = "Deposits1"
        Me.Deposits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Deposits1.ShrinkToFit = True
        Me.Deposits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Deposits1.Text = "Deposits"
        Me.Deposits1.Top = 0!
        Me.Deposits1.Width = 0.9583333!
        '
        'Withdrawls1
        '
        Me.Withdrawls1.CanGrow = False
        Me.Withdrawls1.DataField = "Withdrawls"
        Me.Withdrawls1.Height = 0.1700788!
        Me.Withdrawls1.Left = 6.28125!
        Me.Withdrawls1.Name = "Withdrawls1"
        Me.Withdrawls1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Withdrawls1.ShrinkToFit = True
        Me.Withdrawls1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Withdrawls1.Text = "Withdrawls"
        Me.Withdrawls1.Top = 0!
        Me.Withdrawls1.Width = 0.9583333!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofDeposits1, Me.SumofWithdrawls1, Me.Text9})
        Me.Section4.Height = 0.4236111!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofDeposits1
        '
        Me.SumofDeposits1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofDeposits1.CanGrow = False
        Me.SumofDeposits1.DataField = "Deposits"
        Me.SumofDeposits1.Height = 0.1493001!
        Me.SumofDeposits1.Left = 5.260417!
        Me.SumofDeposits1.Name = "SumofDeposits1"
        Me.SumofDeposits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofDeposits1.ShrinkToFit = True
        Me.SumofDeposits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofDeposits1.SummaryGroup = "Section1"
        Me.SumofDeposits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofDeposits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofDeposits1.Text = "Sum ({tblRecon.Deposits})"
        Me.SumofDeposits1.Top = 0.1388889!
        Me.SumofDeposits1.Width = 0.9583333!
        '
        'SumofWithdrawls1
        '
        Me.SumofWithdrawls1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofWithdrawls1.CanGrow = False
        Me.SumofWithdrawls1.DataField = "Withdrawls"
        Me.SumofWithdrawls1.Height = 0.1493001!
        Me.SumofWithdrawls1.Left = 6.28125!
        Me.SumofWithdrawls1.Name = "SumofWithdrawls1"
        Me.SumofWithdrawls1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofWithdrawls1.ShrinkToFit = True
        Me.SumofWithdrawls1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofWithdrawls1.SummaryGroup = "Section1"
        Me.SumofWithdrawls1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofWithdrawls1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofWithdrawls1.Text = "Sum ({tblRecon.Withdrawls})"
        Me.SumofWithdrawls1.Top = 0.1388889!
        Me.SumofWithdrawls1.Width = 0.9583333!
        '
        'Text9
        '
        Me.Text9.Height = 0.2569444!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.08333334!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "Comments:" & Global.Microsoft.VisualBasic.ChrW(10) & "{?Comments}"
        Me.Text9.Top = 0.08333334!
        Me.Text9.Width = 4.75!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.Text7, Me.Text8, Me.Text10, Me.Text11, Me.strHeading1, Me.Text13, Me.Text16, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.Section2.Height = 1.93125!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 3.333333!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Bank Reconciliation:  "" + param:Account"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Bank Reconciliation:  "
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 5.864583!
        '
        'Text7
        '
        Me.Text7.Height = 0.5833333!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text7.Text = "Reconciliation Date:" & Global.Microsoft.VisualBasic.ChrW(10) & "Statement Start:" & Global.Microsoft.VisualBasic.ChrW(10) & "Statement End:" & Global.Microsoft.VisualBasic.ChrW(10) & "Resolved:"
        Me.Text7.Top = 0.6666667!
        Me.Text7.Width = 1.297917!
        '
        'Text8
        '
        Me.Text8.Height = 0.5833333!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 1.416667!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "{?DocDate}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?StatStart}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?StatEnd}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?Resolved}"
        Me.Text8.Top = 0.6666667!
        Me.Text8.Width = 1.416667!
        '
        'Text10
        '
        Me.Text10.Height = 0.5833333!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 3.0!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Opening Balance:" & Global.Microsoft.VisualBasic.ChrW(10) & "Closing Balance:" & Global.Microsoft.VisualBasic.ChrW(10) & "Interest Income:" & Global.Microsoft.VisualBasic.ChrW(10) & "Interest Expe" &
    "nse:"
        Me.Text10.Top = 0.6666667!
        Me.Text10.Width = 0.9166667!
        '
        'Text11
        '
        Me.Text11.Height = 0.5833333!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 3.916667!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text11.Text = "{?OpenBal}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?CloseBal}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?IntIncome}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?IntExp}"
        Me.Text11.Top = 0.6666667!
        Me.Text11.Width = 1.297917!
        '
        'strHeading1
        '
        Me.strHeading1.CanGrow = False
        Me.strHeading1.DataField = "=param:strHeading"
        Me.strHeading1.Height = 0.1534722!
        Me.strHeading1.Left = 0.08333334!
        Me.strHeading1.Name = "strHeading1"
        Me.strHeading1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.strHeading1.Text = "Heading"
        Me.strHeading1.Top = 1.416667!
        Me.strHeading1.Width = 2.916667!
        '
        'Text13
        '
        Me.Text13.Height = 0.5833333!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 5.333333!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Statement Balance:" & Global.Microsoft.VisualBasic.ChrW(10) & "Less Uncleared Trans:" & Global.Microsoft.VisualBasic.ChrW(10) & "Ledger Balance:"
        Me.Text13.Top = 0.6666667!
        Me.Text13.Width = 1.166667!
        '
        'Text16
        '
        Me.Text16.Height = 0.5833333!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 6.5!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text16.Text = "{?StatementBalance}" & Global.Microsoft.VisualBasic.ChrW(10) & "{@uncleared}" & Global.Microsoft.VisualBasic.ChrW(10) & "{?LedgerBalance}"
        Me.Text16.Top = 0.6666667!
        Me.Text16.Width = 1.25!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 5.781103!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 1.968898!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562993!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0937008!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Source"
        Me.Label1.Top = 1.729134!
        Me.Label1.Width = 1.593701!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562993!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.739764!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Date"
        Me.Label2.Top = 1.729134!
        Me.Label2.Width = 0.9582677!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1562993!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.791733!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Comment"
        Me.Label3.Top = 1.729134!
        Me.Label3.Width = 2.385433!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.DataField = "=param:Column1"
        Me.Label4.Height = 0.1562993!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.260237!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.ShrinkToFit = True
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label4.Text = "Column1"
        Me.Label4.Top = 1.729134!
        Me.Label4.Width = 0.9586618!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.DataField = "=param:Column2"
        Me.Label5.Height = 0.1562993!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.281103!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.ShrinkToFit = True
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label5.Text = "Column2"
        Me.Label5.Top = 1.729134!
        Me.Label5.Width = 0.9586616!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 3.916667!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Example Vendor Co.® - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08346457!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 3.156299!
        '
        'DsRecon1
        '
        Me.DsRecon1.DataSetName = "dsRecon"
        Me.DsRecon1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DocDate
        '
        Me.DocDate.DefaultValue = ""
        Me.DocDate.Key = "DocDate"
        Me.DocDate.Prompt = Nothing
        Me.DocDate.PromptUser = False
        Me.DocDate.QueryCreated = False
        Me.DocDate.Tag = Nothing
        Me.DocDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'StatStart
        '
        Me.StatStart.DefaultValue = ""
        Me.StatStart.Key = "StatStart"
        Me.StatStart.Prompt = Nothing
        Me.StatStart.PromptUser = False
        Me.StatStart.QueryCreated = False
        Me.StatStart.Tag = Nothing
        Me.StatStart.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'StatEnd
        '
        Me.StatEnd.DefaultValue = ""
        Me.StatEnd.Key = "StatEnd"
        Me.StatEnd.Prompt = Nothing
        Me.StatEnd.PromptUser = False
        Me.StatEnd.QueryCreated = False
        Me.StatEnd.Tag = Nothing
        Me.StatEnd.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'OpenBal
        '
        Me.OpenBal.DefaultValue = ""
        Me.OpenBal.Key = "OpenBal"
        Me.OpenBal.Prompt = Nothing
        Me.OpenBal.PromptUser = False
        Me.OpenBal.QueryCreated = False
        Me.OpenBal.Tag = Nothing
        Me.OpenBal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'CloseBal
        '
        Me.CloseBal.DefaultValue = ""
        Me.CloseBal.Key = "CloseBal"
        Me.CloseBal.Prompt = Nothing
        Me.CloseBal.PromptUser = False
        Me.CloseBal.QueryCreated = False
        Me.CloseBal.Tag = Nothing
        Me.CloseBal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Comments
        '
        Me.Comments.DefaultValue = ""
        Me.Comments.Key = "Comments"
        Me.Comments.Prompt = Nothing
        Me.Comments.PromptUser = False
        Me.Comments.QueryCreated = False
        Me.Comments.Tag = Nothing
        Me.Comments.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'IntExp
        '
        Me.IntExp.DefaultValue = ""
        Me.IntExp.Key = "IntExp"
        Me.IntExp.Prompt = Nothing
        Me.IntExp.PromptUser = False
        Me.IntExp.QueryCreated = False
        Me.IntExp.Tag = Nothing
        Me.IntExp.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'IntIncome
        '
        Me.IntIncome.DefaultValue = ""
        Me.IntIncome.Key = "IntIncome"
        Me.IntIncome.Prompt = Nothing
        Me.IntIncome.PromptUser = False
        Me.IntIncome.QueryCreated = False
        Me.IntIncome.Tag = Nothing
        Me.IntIncome.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Account
        '
        Me.Account.DefaultValue = ""
        Me.Account.Key = "Account"
        Me.Account.Prompt = Nothing
        Me.Account.PromptUser = False
        Me.Account.QueryCreated = False
        Me.Account.Tag = Nothing
        Me.Account.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Resolved
        '
        Me.Resolved.DefaultValue = ""
        Me.Resolved.Key = "Resolved"
        Me.Resolved.Prompt = Nothing
        Me.Resolved.PromptUser = False
        Me.Resolved.QueryCreated = False
        Me.Resolved.Tag = Nothing
        Me.Resolved.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Column1
        '
        Me.Column1.DefaultValue = ""
        Me.Column1.Key = "Column1"
        Me.Column1.Prompt = Nothing
        Me.Column1.PromptUser = False
        Me.Column1.QueryCreated = False
        Me.Column1.Tag = Nothing
        Me.Column1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Column2
        '
        Me.Column2.DefaultValue = ""
        Me.Column2.Key = "Column2"
        Me.Column2.Prompt = Nothing
        Me.Column2.PromptUser = False
        Me.Column2.QueryCreated = False
        Me.Column2.Tag = Nothing
        Me.Column2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'strHeading
        '
        Me.strHeading.DefaultValue = ""
        Me.strHeading.Key = "strHeading"
        Me.strHeading.Prompt = Nothing
        Me.strHeading.PromptUser = False
        Me.strHeading.QueryCreated = False
        Me.strHeading.Tag = Nothing
        Me.strHeading.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'LedgerBalance
        '
        Me.LedgerBalance.DefaultValue = ""
        Me.LedgerBalance.Key = "LedgerBalance"
        Me.LedgerBalance.Prompt = Nothing
        Me.LedgerBalance.PromptUser = False
        Me.LedgerBalance.QueryCreated = False
        Me.LedgerBalance.Tag = Nothing
        Me.LedgerBalance.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'StatementBalance
        '
        Me.StatementBalance.DefaultValue = ""
        Me.StatementBalance.Key = "StatementBalance"
        Me.StatementBalance.Prompt = Nothing
        Me.StatementBalance.PromptUser = False
        Me.StatementBalance.QueryCreated = False
        Me.StatementBalance.Tag = Nothing
        Me.StatementBalance.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'arRecon
        '
        Me.MasterReport = False
        Me.DataMember = "tblRecon"
        Me.DataSource = Me.DsRecon1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.Add(Me.CoName)
        Me.Parameters.Add(Me.DocDate)
        Me.Parameters.Add(Me.StatStart)
        Me.Parameters.Add(Me.StatEnd)
        Me.Parameters.Add(Me.OpenBal)
        Me.Parameters.Add(Me.CloseBal)
        Me.Parameters.Add(Me.Comments)
        Me.Parameters.Add(Me.IntExp)
        Me.Parameters.Add(Me.IntIncome)
        Me.Parameters.Add(Me.Account)
        Me.Parameters.Add(Me.Resolved)
        Me.Parameters.Add(Me.Column1)
        Me.Parameters.Add(Me.Column2)
        Me.Parameters.Add(Me.strHeading)
        Me.Parameters.Add(Me.LedgerBalance)
        Me.Parameters.Add(Me.StatementBalance)
        Me.Parameters.Add(Me.DecimalPlaces)
        Me.Parameters.Add(Me.Footer)
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; colo" &
            "r: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Deposits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Withdrawls1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofDeposits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofWithdrawls1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strHeading1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Comment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Deposits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Withdrawls1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofDeposits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofWithdrawls1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents strHeading1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsRecon1 As NorreLio.PalladiumEnterprise.dsRecon
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DocDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StatStart As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StatEnd As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents OpenBal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CloseBal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Comments As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents IntExp As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents IntIncome As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Account As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Resolved As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Column1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Column2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strHeading As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents LedgerBalance As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StatementBalance As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
