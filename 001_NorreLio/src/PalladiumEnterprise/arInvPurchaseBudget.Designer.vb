Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvPurchaseBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvPurchaseBudget))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PeriodBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PeriodCommitment1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PeriodVariance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.YearToDateBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ApprovedBy1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReasonCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.VendorName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumOfAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ProviderName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.PrintedOn = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvPurchaseTargets1 = New NorreLio.PalladiumEnterprise.dsInvPurchaseTargets()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodCommitment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearToDateBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApprovedBy1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReasonCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VendorName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvPurchaseTargets1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.PeriodBudget1, Me.PeriodCommitment1, Me.PeriodVariance1, Me.YearToDateBudget1, Me.Reference1, Me.ApprovedBy1, Me.ReasonCode1, Me.Amount1, Me.DocNumber1, Me.Date1})
        Me.Section3.Height = 0.171!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 1.064!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.PartNumber1.Text = "Code"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 0.8770001!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 1.978!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 1.406!
        '
        'PeriodBudget1
        '
        Me.PeriodBudget1.CanGrow = False
        Me.PeriodBudget1.DataField = "PeriodBudget"
        Me.PeriodBudget1.Height = 0.15!
        Me.PeriodBudget1.Left = 6.489!
        Me.PeriodBudget1.Name = "PeriodBudget1"
        Me.PeriodBudget1.OutputFormat = resources.GetString("PeriodBudget1.OutputFormat")
        Me.PeriodBudget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.PeriodBudget1.Text = "Period Bud."
        Me.PeriodBudget1.Top = 0!
        Me.PeriodBudget1.Width = 0.75!
        '
        'PeriodCommitment1
        '
        Me.PeriodCommitment1.CanGrow = False
        Me.PeriodCommitment1.DataField = "PeriodCommitment"
        Me.PeriodCommitment1.Height = 0.15!
        Me.PeriodCommitment1.Left = 7.282001!
        Me.PeriodCommitment1.Name = "PeriodCommitment1"
        Me.PeriodCommitment1.OutputFormat = resources.GetString("PeriodCommitment1.OutputFormat")
        Me.PeriodCommitment1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.PeriodCommitment1.Text = "Period Com."
        Me.PeriodCommitment1.Top = 5.960464E-08!
        Me.PeriodCommitment1.Width = 0.717999!
        '
        'PeriodVariance1
        '
        Me.PeriodVariance1.CanGrow = False
        Me.PeriodVariance1.DataField = "PeriodVariance"
        Me.PeriodVariance1.Height = 0.15!
        Me.PeriodVariance1.Left = 8.043!
        Me.PeriodVariance1.Name = "PeriodVariance1"
        Me.PeriodVariance1.OutputFormat = resources.GetString("PeriodVariance1.OutputFormat")
        Me.PeriodVariance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.PeriodVariance1.Text = "Period Var."
        Me.PeriodVariance1.Top = 0!
        Me.PeriodVariance1.Width = 0.7809997!
        '
        'YearToDateBudget1
        '
        Me.YearToDateBudget1.CanGrow = False
        Me.YearToDateBudget1.DataField = "YearToDateBudget"
        Me.YearToDateBudget1.Height = 0.15!
        Me.YearToDateBudget1.Left = 5.393!
        Me.YearToDateBudget1.Name = "YearToDateBudget1"
        Me.YearToDateBudget1.OutputFormat = resources.GetString("YearToDateBudget1.OutputFormat")
        Me.YearToDateBudget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.YearToDateBudget1.Text = "Year To Date Bud."
        Me.YearToDateBudget1.Top = 0!
        Me.YearToDateBudget1.Width = 1.044!
        '
        'Reference1
        '
        Me.Reference1.DataField = "Reference"
        Me.Reference1.Height = 0.15!
        Me.Reference1.Left = 8.874001!
        Me.Reference1.Name = "Reference1"
        Me.Reference1.OutputFormat = resources.GetString("Reference1.OutputFormat")
        Me.Reference1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.Reference1.Text = "Reference"
        Me.Reference1.Top = 0!
        Me.Reference1.Width = 0.875!
        '
        'ApprovedBy1
        '
        Me.ApprovedBy1.DataField = "ApprovedBy"
        Me.ApprovedBy1.Height = 0.15!
        Me.ApprovedBy1.Left = 9.791!
        Me.ApprovedBy1.Name = "ApprovedBy1"
        Me.ApprovedBy1.OutputFormat = resources.GetString("ApprovedBy1.OutputFormat")
        Me.ApprovedBy1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.ApprovedBy1.Text = "Approved By"
        Me.ApprovedBy1.Top = 0!
        Me.ApprovedBy1.Width = 0.8550005!
        '
        'ReasonCode1
        '
        Me.ReasonCode1.DataField = "ReasonCode"
        Me.ReasonCode1.Height = 0.15!
        Me.ReasonCode1.Left = 10.686!
        Me.ReasonCode1.Name = "ReasonCode1"
        Me.ReasonCode1.OutputFormat = resources.GetString("ReasonCode1.OutputFormat")
        Me.ReasonCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.ReasonCode1.Text = "Reason"
        Me.ReasonCode1.Top = 0!
        Me.ReasonCode1.Width = 0.68!
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "Amount"
        Me.Amount1.Height = 0.15!
        Me.Amount1.Left = 4.523!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.OutputFormat = resources.GetString("Amount1.OutputFormat")
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0!
        Me.Amount1.Width = 0.822!
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 3.422!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.OutputFormat = resources.GetString("DocNumber1.OutputFormat")
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.DocNumber1.Text = "Doc Number"
        Me.DocNumber1.Top = 0!
        Me.DocNumber1.Width = 1.05!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.083!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-spa" &
    "ce: inherit; ddo-wrap-mode: inherit"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0!
        Me.Date1.Width = 0.9290001!
        '
        'VendorName1
        '
        Me.VendorName1.CanGrow = False
        Me.VendorName1.DataField = "VendorName"
        Me.VendorName1.Height = 0.15!
        Me.VendorName1.Left = 0.083!
        Me.VendorName1.Name = "VendorName1"
        Me.VendorName1.OutputFormat = resources.GetString("VendorName1.OutputFormat")
        Me.VendorName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.VendorName1.Text = "Vendor Name"
        Me.VendorName1.Top = 0.062!
        Me.VendorName1.Width = 0.9290001!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumOfAmount1})
        Me.Section4.Height = 0.3402778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumOfAmount1
        '
        Me.SumOfAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumOfAmount1.CanGrow = False
        Me.SumOfAmount1.DataField = "Amount"
        Me.SumOfAmount1.Height = 0.15!
        Me.SumOfAmount1.Left = 4.523!
        Me.SumOfAmount1.Name = "SumOfAmount1"
        Me.SumOfAmount1.OutputFormat = resources.GetString("SumOfAmount1.OutputFormat")
        Me.SumOfAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfAmount1.SummaryGroup = "Section1"
        Me.SumOfAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfAmount1.Text = "Sum ({tblPurchaseTargets.Amount})"
        Me.SumOfAmount1.Top = 0.083!
        Me.SumOfAmount1.Width = 0.822!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label8, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label9, Me.Label1})
        Me.Section2.Height = 0.8437497!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.277!
        '
        'Text10
        '
        Me.Text10.DataField = "= ""Over Budget Orders "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1666667!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Over Budget Orders " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 11.27667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.09399986!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.102!
        Me.ReportInfo1.Width = 11.276!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.978!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.59!
        Me.Label2.Width = 1.406!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.393!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label3.Text = "Year To Date Bud."
        Me.Label3.Top = 0.59!
        Me.Label3.Width = 1.044!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 6.489!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label4.Text = "Period Bud."
        Me.Label4.Top = 0.59!
        Me.Label4.Width = 0.75!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 7.282001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label5.Text = "Period Com."
        Me.Label5.Top = 0.59!
        Me.Label5.Width = 0.717999!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 8.043!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label6.Text = "Period Var."
        Me.Label6.Top = 0.59!
        Me.Label6.Width = 0.7809997!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.08299994!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label8.Text = "Date"
        Me.Label8.Top = 0.59!
        Me.Label8.Width = 0.9290001!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 4.523!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label10.Text = "Amount"
        Me.Label10.Top = 0.59!
        Me.Label10.Width = 0.822!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 8.874001!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label11.Text = "Reference"
        Me.Label11.Top = 0.59!
        Me.Label11.Width = 0.875!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 9.791!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label12.Text = "Approved By"
        Me.Label12.Top = 0.59!
        Me.Label12.Width = 0.8550005!
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 10.686!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label13.Text = "Reason"
        Me.Label13.Top = 0.59!
        Me.Label13.Width = 0.68!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 3.422!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label9.Text = "Document Number"
        Me.Label9.Top = 0.59!
        Me.Label9.Width = 1.05!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.064!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.59!
        Me.Label1.Width = 0.877!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ProviderName, Me.PrintedOn})
        Me.Section5.Height = 0.3125!
        Me.Section5.Name = "Section5"
        '
        'ProviderName
        '
        Me.ProviderName.Height = 0.1534722!
        Me.ProviderName.HyperLink = Nothing
        Me.ProviderName.Left = 0.08300018!
        Me.ProviderName.Name = "ProviderName"
        Me.ProviderName.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.ProviderName.Text = "Powered by Northwind Systems Ltd® - ©2017 (www.northwind.example)"
        Me.ProviderName.Top = 0.159!
        Me.ProviderName.Width = 11.28333!
        '
        'PrintedOn
        '
        Me.PrintedOn.FormatString = "Printed On : {RunDateTime:}"
        Me.PrintedOn.Height = 0.2!
        Me.PrintedOn.Left = 0.094!
        Me.PrintedOn.Name = "PrintedOn"
        Me.PrintedOn.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.PrintedOn.Top = 0.112!
        Me.PrintedOn.Width = 11.266!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'DsInvPurchaseTargets1
        '
        Me.DsInvPurchaseTargets1.DataSetName = "dsInvPurchaseTargets"
        Me.DsInvPurchaseTargets1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.VendorName1, Me.TextBox1})
        Me.GroupHeader1.DataField = "VendorName"
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "strVendDesc"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 1.064!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.OutputFormat = resources.GetString("TextBox1.OutputFormat")
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.TextBox1.Text = "Vendor Desc"
        Me.TextBox1.Top = 0.062!
        Me.TextBox1.Width = 10.306!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.275!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'arInvPurchaseBudget
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvPurchaseTargets"
        Me.DataSource = Me.DsInvPurchaseTargets1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 11.36!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" &
            "r-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodCommitment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodVariance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearToDateBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApprovedBy1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReasonCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VendorName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvPurchaseTargets1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PeriodBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PeriodCommitment1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PeriodVariance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents ProviderName As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents PrintedOn As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents YearToDateBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsInvPurchaseTargets1 As NorreLio.PalladiumEnterprise.dsInvPurchaseTargets
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents VendorName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ApprovedBy1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReasonCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
