Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arProjPurchMatrix
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjPurchMatrix))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QuoteQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QuoteValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SoQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SoValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RemainQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RemainValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OverQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OverValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostofSalesIssueQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostofSalesIssueVal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofQuoteQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofQuoteValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostofSalesIssueQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostofSalesIssueVal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text24 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuoteQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofQuoteValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostofSalesIssueQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofCostofSalesIssueVal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.asat = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjSalesMatrix1 = New NorreLio.PalladiumEnterprise.dsProjSalesMatrix()
        Me.chkExcludeCOG = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.PartNumber1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PartDescription1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.QuoteQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.QuoteValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SoQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SoValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RemainQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RemainValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OverQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OverValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.InvValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.InvQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CostofSalesIssueQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CostofSalesIssueVal1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofQuoteQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofQuoteValue2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofSoQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofSoValue2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofCostofSalesIssueQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofCostofSalesIssueVal2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofRemainQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofRemainValue2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofOverQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofOverValue2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofInvValue2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofInvQty2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CoName1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text20,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text21,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text22,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text23,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text24,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Text19,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofQuoteQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofQuoteValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofSoQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofSoValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofCostofSalesIssueQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofCostofSalesIssueVal1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofRemainQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofRemainValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofOverQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofOverValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofInvValue1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SumofInvQty1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsProjSalesMatrix1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDescription1, Me.QuoteQty1, Me.QuoteValue1, Me.SoQty1, Me.SoValue1, Me.RemainQty1, Me.RemainValue1, Me.OverQty1, Me.OverValue1, Me.InvValue1, Me.InvQty1, Me.CostofSalesIssueQty1, Me.CostofSalesIssueVal1})
        Me.Section3.Height = 0.155!
        Me.Section3.KeepTogether = true
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.167!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-"& _ 
    "char-set: 0"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 0.781!
        '
        'PartDescription1
        '
        Me.PartDescription1.DataField = "PartDescription"
        Me.PartDescription1.Height = 0.15!
        Me.PartDescription1.Left = 0.998!
        Me.PartDescription1.Name = "PartDescription1"
        Me.PartDescription1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-"& _ 
    "char-set: 0"
        Me.PartDescription1.Text = "PartDescription"
        Me.PartDescription1.Top = 0!
        Me.PartDescription1.Width = 1.409!
        '
        'QuoteQty1
        '
        Me.QuoteQty1.CanGrow = false
        Me.QuoteQty1.DataField = "QuoteQty"
        Me.QuoteQty1.Height = 0.15!
        Me.QuoteQty1.Left = 2.457!
        Me.QuoteQty1.Name = "QuoteQty1"
        Me.QuoteQty1.OutputFormat = resources.GetString("QuoteQty1.OutputFormat")
        Me.QuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.QuoteQty1.Text = "QuoteQty"
        Me.QuoteQty1.Top = 0!
        Me.QuoteQty1.Width = 0.5500002!
        '
        'QuoteValue1
        '
        Me.QuoteValue1.CanGrow = false
        Me.QuoteValue1.DataField = "QuoteValue"
        Me.QuoteValue1.Height = 0.15!
        Me.QuoteValue1.Left = 3.057!
        Me.QuoteValue1.Name = "QuoteValue1"
        Me.QuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.QuoteValue1.Text = "QuoteValue"
        Me.QuoteValue1.Top = 0!
        Me.QuoteValue1.Width = 0.789!
        '
        'SoQty1
        '
        Me.SoQty1.CanGrow = false
        Me.SoQty1.DataField = "SoQty"
        Me.SoQty1.Height = 0.15!
        Me.SoQty1.Left = 3.896!
        Me.SoQty1.Name = "SoQty1"
        Me.SoQty1.OutputFormat = resources.GetString("SoQty1.OutputFormat")
        Me.SoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SoQty1.Text = "SoQty"
        Me.SoQty1.Top = 0!
        Me.SoQty1.Width = 0.5499998!
        '
        'SoValue1
        '
        Me.SoValue1.CanGrow = false
        Me.SoValue1.DataField = "SoValue"
        Me.SoValue1.Height = 0.15!
        Me.SoValue1.Left = 4.496!
        Me.SoValue1.Name = "SoValue1"
        Me.SoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SoValue1.Text = "SoValue"
        Me.SoValue1.Top = 0!
        Me.SoValue1.Width = 0.7890001!
        '
        'RemainQty1
        '
        Me.RemainQty1.CanGrow = false
        Me.RemainQty1.DataField = "RemainQty"
        Me.RemainQty1.Height = 0.15!
        Me.RemainQty1.Left = 8.213!
        Me.RemainQty1.Name = "RemainQty1"
        Me.RemainQty1.OutputFormat = resources.GetString("RemainQty1.OutputFormat")
        Me.RemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.RemainQty1.Text = "RemainQty"
        Me.RemainQty1.Top = 0!
        Me.RemainQty1.Width = 0.5500002!
        '
        'RemainValue1
        '
        Me.RemainValue1.CanGrow = false
        Me.RemainValue1.DataField = "RemainValue"
        Me.RemainValue1.Height = 0.15!
        Me.RemainValue1.Left = 8.813001!
        Me.RemainValue1.Name = "RemainValue1"
        Me.RemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.RemainValue1.Text = "RemainValue"
        Me.RemainValue1.Top = 0!
        Me.RemainValue1.Width = 0.7889996!
        '
        'OverQty1
        '
        Me.OverQty1.CanGrow = false
        Me.OverQty1.DataField = "OverQty"
        Me.OverQty1.Height = 0.15!
        Me.OverQty1.Left = 9.652!
        Me.OverQty1.Name = "OverQty1"
        Me.OverQty1.OutputFormat = resources.GetString("OverQty1.OutputFormat")
        Me.OverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.OverQty1.Text = "OverQty"
        Me.OverQty1.Top = 0!
        Me.OverQty1.Width = 0.5500003!
        '
        'OverValue1
        '
        Me.OverValue1.CanGrow = false
        Me.OverValue1.DataField = "OverValue"
        Me.OverValue1.Height = 0.15!
        Me.OverValue1.Left = 10.252!
        Me.OverValue1.Name = "OverValue1"
        Me.OverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.OverValue1.Text = "OverValue"
        Me.OverValue1.Top = 0!
        Me.OverValue1.Width = 0.789!
        '
        'InvValue1
        '
        Me.InvValue1.CanGrow = false
        Me.InvValue1.DataField = "InvValue"
        Me.InvValue1.Height = 0.15!
        Me.InvValue1.Left = 5.935!
        Me.InvValue1.Name = "InvValue1"
        Me.InvValue1.OutputFormat = resources.GetString("InvValue1.OutputFormat")
        Me.InvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.InvValue1.Text = "InvValue"
        Me.InvValue1.Top = 0!
        Me.InvValue1.Width = 0.789!
        '
        'InvQty1
        '
        Me.InvQty1.DataField = "InvQty"
        Me.InvQty1.Height = 0.2!
        Me.InvQty1.Left = 5.335!
        Me.InvQty1.Name = "InvQty1"
        Me.InvQty1.OutputFormat = resources.GetString("InvQty1.OutputFormat")
        Me.InvQty1.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
        Me.InvQty1.Text = "InvQty1"
        Me.InvQty1.Top = 0!
        Me.InvQty1.Width = 0.5500002!
        '
        'CostofSalesIssueQty1
        '
        Me.CostofSalesIssueQty1.DataField = "CostofSalesIssueQty"
        Me.CostofSalesIssueQty1.Height = 0.158!
        Me.CostofSalesIssueQty1.Left = 6.774!
        Me.CostofSalesIssueQty1.Name = "CostofSalesIssueQty1"
        Me.CostofSalesIssueQty1.OutputFormat = resources.GetString("CostofSalesIssueQty1.OutputFormat")
        Me.CostofSalesIssueQty1.Style = "font-size: 6.75pt; text-align: right; ddo-char-set: 0"
        Me.CostofSalesIssueQty1.Text = "CostofSalesIssueQty"
        Me.CostofSalesIssueQty1.Top = 0!
        Me.CostofSalesIssueQty1.Width = 0.5500002!
        '
        'CostofSalesIssueVal1
        '
        Me.CostofSalesIssueVal1.CanGrow = false
        Me.CostofSalesIssueVal1.DataField = "CostofSalesIssueVal"
        Me.CostofSalesIssueVal1.Height = 0.15!
        Me.CostofSalesIssueVal1.Left = 7.374001!
        Me.CostofSalesIssueVal1.Name = "CostofSalesIssueVal1"
        Me.CostofSalesIssueVal1.OutputFormat = resources.GetString("CostofSalesIssueVal1.OutputFormat")
        Me.CostofSalesIssueVal1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.CostofSalesIssueVal1.Text = "CostofSalesIssueVal"
        Me.CostofSalesIssueVal1.Top = 0.01!
        Me.CostofSalesIssueVal1.Width = 0.7889994!
        '
        'Section1
        '
        Me.Section1.Height = 0!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = false
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty2, Me.SumofQuoteValue2, Me.SumofSoQty2, Me.SumofSoValue2, Me.SumofCostofSalesIssueQty2, Me.SumofCostofSalesIssueVal2, Me.SumofRemainQty2, Me.SumofRemainValue2, Me.SumofOverQty2, Me.SumofOverValue2, Me.SumofInvValue2, Me.SumofInvQty2})
        Me.Section4.Height = 0.1888889!
        Me.Section4.KeepTogether = true
        Me.Section4.Name = "Section4"
        '
        'SumofQuoteQty2
        '
        Me.SumofQuoteQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofQuoteQty2.CanGrow = false
        Me.SumofQuoteQty2.DataField = "QuoteQty"
        Me.SumofQuoteQty2.Height = 0.15!
        Me.SumofQuoteQty2.Left = 2.457!
        Me.SumofQuoteQty2.Name = "SumofQuoteQty2"
        Me.SumofQuoteQty2.OutputFormat = resources.GetString("SumofQuoteQty2.OutputFormat")
        Me.SumofQuoteQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofQuoteQty2.SummaryGroup = "Section1"
        Me.SumofQuoteQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteQty2.Text = "Sum ({tblMatrix.QuoteQty})"
        Me.SumofQuoteQty2.Top = 0!
        Me.SumofQuoteQty2.Width = 0.5500002!
        '
        'SumofQuoteValue2
        '
        Me.SumofQuoteValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofQuoteValue2.CanGrow = false
        Me.SumofQuoteValue2.DataField = "QuoteValue"
        Me.SumofQuoteValue2.Height = 0.15!
        Me.SumofQuoteValue2.Left = 3.057!
        Me.SumofQuoteValue2.Name = "SumofQuoteValue2"
        Me.SumofQuoteValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofQuoteValue2.SummaryGroup = "Section1"
        Me.SumofQuoteValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteValue2.Text = "Sum ({tblMatrix.QuoteValue})"
        Me.SumofQuoteValue2.Top = 0!
        Me.SumofQuoteValue2.Width = 0.789!
        '
        'SumofSoQty2
        '
        Me.SumofSoQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofSoQty2.CanGrow = false
        Me.SumofSoQty2.DataField = "SoQty"
        Me.SumofSoQty2.Height = 0.15!
        Me.SumofSoQty2.Left = 3.896!
        Me.SumofSoQty2.Name = "SumofSoQty2"
        Me.SumofSoQty2.OutputFormat = resources.GetString("SumofSoQty2.OutputFormat")
        Me.SumofSoQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofSoQty2.SummaryGroup = "Section1"
        Me.SumofSoQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoQty2.Text = "Sum ({tblMatrix.SoQty})"
        Me.SumofSoQty2.Top = 0!
        Me.SumofSoQty2.Width = 0.5499998!
        '
        'SumofSoValue2
        '
        Me.SumofSoValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofSoValue2.CanGrow = false
        Me.SumofSoValue2.DataField = "SoValue"
        Me.SumofSoValue2.Height = 0.15!
        Me.SumofSoValue2.Left = 4.496!
        Me.SumofSoValue2.Name = "SumofSoValue2"
        Me.SumofSoValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofSoValue2.SummaryGroup = "Section1"
        Me.SumofSoValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoValue2.Text = "Sum ({tblMatrix.SoValue})"
        Me.SumofSoValue2.Top = 0!
        Me.SumofSoValue2.Width = 0.7890001!
        '
        'SumofCostofSalesIssueQty2
        '
        Me.SumofCostofSalesIssueQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCostofSalesIssueQty2.CanGrow = false
        Me.SumofCostofSalesIssueQty2.DataField = "CostofSalesIssueQty"
        Me.SumofCostofSalesIssueQty2.Height = 0.15!
        Me.SumofCostofSalesIssueQty2.Left = 6.774!
        Me.SumofCostofSalesIssueQty2.Name = "SumofCostofSalesIssueQty2"
        Me.SumofCostofSalesIssueQty2.OutputFormat = resources.GetString("SumofCostofSalesIssueQty2.OutputFormat")
        Me.SumofCostofSalesIssueQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofCostofSalesIssueQty2.SummaryGroup = "Section1"
        Me.SumofCostofSalesIssueQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostofSalesIssueQty2.Text = "Sum ({tblMatrix.CostofSalesIssueQty})"
        Me.SumofCostofSalesIssueQty2.Top = 0!
        Me.SumofCostofSalesIssueQty2.Width = 0.5500004!
        '
        'SumofCostofSalesIssueVal2
        '
        Me.SumofCostofSalesIssueVal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofCostofSalesIssueVal2.CanGrow = false
        Me.SumofCostofSalesIssueVal2.DataField = "CostofSalesIssueVal"
        Me.SumofCostofSalesIssueVal2.Height = 0.15!
        Me.SumofCostofSalesIssueVal2.Left = 7.374001!
        Me.SumofCostofSalesIssueVal2.Name = "SumofCostofSalesIssueVal2"
        Me.SumofCostofSalesIssueVal2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofCostofSalesIssueVal2.SummaryGroup = "Section1"
        Me.SumofCostofSalesIssueVal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofCostofSalesIssueVal2.Text = "Sum ({tblMatrix.CostofSalesIssueValue})"
        Me.SumofCostofSalesIssueVal2.Top = 0!
        Me.SumofCostofSalesIssueVal2.Width = 0.7889991!
        '
        'SumofRemainQty2
        '
        Me.SumofRemainQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemainQty2.CanGrow = false
        Me.SumofRemainQty2.DataField = "RemainQty"
        Me.SumofRemainQty2.Height = 0.15!
        Me.SumofRemainQty2.Left = 8.213!
        Me.SumofRemainQty2.Name = "SumofRemainQty2"
        Me.SumofRemainQty2.OutputFormat = resources.GetString("SumofRemainQty2.OutputFormat")
        Me.SumofRemainQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofRemainQty2.SummaryGroup = "Section1"
        Me.SumofRemainQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainQty2.Text = "Sum ({tblMatrix.RemainQty})"
        Me.SumofRemainQty2.Top = 0!
        Me.SumofRemainQty2.Width = 0.5499998!
        '
        'SumofRemainValue2
        '
        Me.SumofRemainValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemainValue2.CanGrow = false
        Me.SumofRemainValue2.DataField = "RemainValue"
        Me.SumofRemainValue2.Height = 0.15!
        Me.SumofRemainValue2.Left = 8.813001!
        Me.SumofRemainValue2.Name = "SumofRemainValue2"
        Me.SumofRemainValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofRemainValue2.SummaryGroup = "Section1"
        Me.SumofRemainValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainValue2.Text = "Sum ({tblMatrix.RemainValue})"
        Me.SumofRemainValue2.Top = 0!
        Me.SumofRemainValue2.Width = 0.7889995!
        '
        'SumofOverQty2
        '
        Me.SumofOverQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofOverQty2.CanGrow = false
        Me.SumofOverQty2.DataField = "OverQty"
        Me.SumofOverQty2.Height = 0.15!
        Me.SumofOverQty2.Left = 9.652!
        Me.SumofOverQty2.Name = "SumofOverQty2"
        Me.SumofOverQty2.OutputFormat = resources.GetString("SumofOverQty2.OutputFormat")
        Me.SumofOverQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofOverQty2.SummaryGroup = "Section1"
        Me.SumofOverQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverQty2.Text = "Sum ({tblMatrix.OverQty})"
        Me.SumofOverQty2.Top = 0!
        Me.SumofOverQty2.Width = 0.5500003!
        '
        'SumofOverValue2
        '
        Me.SumofOverValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofOverValue2.CanGrow = false
        Me.SumofOverValue2.DataField = "OverValue"
        Me.SumofOverValue2.Height = 0.15!
        Me.SumofOverValue2.Left = 10.252!
        Me.SumofOverValue2.Name = "SumofOverValue2"
        Me.SumofOverValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofOverValue2.SummaryGroup = "Section1"
        Me.SumofOverValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverValue2.Text = "Sum ({tblMatrix.OverValue})"
        Me.SumofOverValue2.Top = 0!
        Me.SumofOverValue2.Width = 0.7889996!
        '
        'SumofInvValue2
        '
        Me.SumofInvValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofInvValue2.CanGrow = false
        Me.SumofInvValue2.CurrencyCulture = New System.Globalization.CultureInfo("en-US")
        Me.SumofInvValue2.DataField = "InvValue"
        Me.SumofInvValue2.Height = 0.15!
        Me.SumofInvValue2.Left = 5.935!
        Me.SumofInvValue2.Name = "SumofInvValue2"
        Me.SumofInvValue2.OutputFormat = resources.GetString("SumofInvValue2.OutputFormat")
        Me.SumofInvValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofInvValue2.SummaryGroup = "Section1"
        Me.SumofInvValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvValue2.Text = "Sum ({tblMatrix.InvValue})"
        Me.SumofInvValue2.Top = 0!
        Me.SumofInvValue2.Width = 0.789!
        '
        'SumofInvQty2
        '
        Me.SumofInvQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofInvQty2.CanGrow = false
        Me.SumofInvQty2.DataField = "InvQty"
        Me.SumofInvQty2.Height = 0.15!
        Me.SumofInvQty2.Left = 5.335!
        Me.SumofInvQty2.Name = "SumofInvQty2"
        Me.SumofInvQty2.OutputFormat = resources.GetString("SumofInvQty2.OutputFormat")
        Me.SumofInvQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofInvQty2.SummaryGroup = "Section1"
        Me.SumofInvQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvQty2.Text = "Sum ({tblMatrix.InvQty})"
        Me.SumofInvQty2.Top = 0!
        Me.SumofInvQty2.Width = 0.5500003!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text16, Me.Text20, Me.Text21, Me.Text22, Me.Text23, Me.Text24, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15})
        Me.Section2.Height = 0.9861111!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = false
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2426667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.083333!
        '
        'Text16
        '
        Me.Text16.DataField = "= +""Project Cost Matrix As At:"" +param:asat"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Project Cost Matrix As At: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?AsAt}"
        Me.Text16.Top = 0.364!
        Me.Text16.Width = 4.916667!
        '
        'Text20
        '
        Me.Text20.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text20.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text20.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text20.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Height = 0.18!
        Me.Text20.HyperLink = Nothing
        Me.Text20.Left = 2.457!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text20.Text = "Budgeted (Requisitions)"
        Me.Text20.Top = 0.606!
        Me.Text20.Width = 1.388889!
        '
        'Text21
        '
        Me.Text21.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text21.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text21.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Height = 0.18!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 3.896!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text21.Text = "Ordered (PO)"
        Me.Text21.Top = 0.606!
        Me.Text21.Width = 1.389!
        '
        'Text22
        '
        Me.Text22.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text22.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text22.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Height = 0.18!
        Me.Text22.HyperLink = Nothing
        Me.Text22.Left = 6.773998!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text22.Text = "COS (Sales,Issues & Adj)"
        Me.Text22.Top = 0.606!
        Me.Text22.Width = 1.389!
        '
        'Text23
        '
        Me.Text23.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text23.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text23.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text23.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Height = 0.18!
        Me.Text23.HyperLink = Nothing
        Me.Text23.Left = 8.212999!
        Me.Text23.Name = "Text23"
        Me.Text23.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text23.Text = "Remaining Items"
        Me.Text23.Top = 0.606!
        Me.Text23.Width = 1.389!
        '
        'Text24
        '
        Me.Text24.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text24.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text24.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Text24.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Height = 0.18!
        Me.Text24.HyperLink = Nothing
        Me.Text24.Left = 9.651999!
        Me.Text24.Name = "Text24"
        Me.Text24.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text24.Text = "Overages"
        Me.Text24.Top = 0.606!
        Me.Text24.Width = 1.389!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.489!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.551969!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.167!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.817!
        Me.Label1.Width = 0.7810001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.998!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.817!
        Me.Label2.Width = 1.409!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.457!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.817!
        Me.Label3.Width = 0.55!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.057!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Value"
        Me.Label4.Top = 0.817!
        Me.Label4.Width = 0.7890003!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.896!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.817!
        Me.Label5.Width = 0.55!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.496!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Value"
        Me.Label6.Top = 0.817!
        Me.Label6.Width = 0.789!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.774!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Qty"
        Me.Label7.Top = 0.817!
        Me.Label7.Width = 0.55!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.374001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Value"
        Me.Label8.Top = 0.817!
        Me.Label8.Width = 0.789!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.213!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Qty"
        Me.Label9.Top = 0.817!
        Me.Label9.Width = 0.55!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.813001!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right"
        Me.Label10.Text = "Value"
        Me.Label10.Top = 0.817!
        Me.Label10.Width = 0.789!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.652!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; text-align: right"
        Me.Label11.Text = "Qty"
        Me.Label11.Top = 0.817!
        Me.Label11.Width = 0.55!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 10.252!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right"
        Me.Label12.Text = "Value"
        Me.Label12.Top = 0.817!
        Me.Label12.Width = 0.789!
        '
        'Label13
        '
        Me.Label13.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Label13.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Label13.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.Label13.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Height = 0.18!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.334998!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Label13.Text = "Costed (Invoiced)"
        Me.Label13.Top = 0.606!
        Me.Label13.Width = 1.389!
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 5.935!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt; text-align: right"
        Me.Label14.Text = "Value"
        Me.Label14.Top = 0.817!
        Me.Label14.Width = 0.789!
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 5.335!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8pt; text-align: right"
        Me.Label15.Text = "Qty"
        Me.Label15.Top = 0.817!
        Me.Label15.Width = 0.55!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 7.08!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text"& _ 
    "-align: right"
        Me.Text1.Text = "Powered by Contoso Systems Inc® - ©2017 (www.contoso.example)"
        Me.Text1.Top = 0!
        Me.Text1.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.1669998!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0!
        Me.ReportInfo2.Width = 2.551969!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text19})
        Me.GroupHeaderSection1.DataField = "ProjectNumber"
        Me.GroupHeaderSection1.Height = 0.2020833!
        Me.GroupHeaderSection1.KeepTogether = true
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text19
        '
        Me.Text19.Height = 0.15!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 0.083!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al"& _ 
    "ign: left"
        Me.Text19.Text = "{tblMatrix.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblMatrix.ProjectName}"
        Me.Text19.Top = 0.043!
        Me.Text19.Width = 11.08333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty1, Me.SumofQuoteValue1, Me.SumofSoQty1, Me.SumofSoValue1, Me.SumofCostofSalesIssueQty1, Me.SumofCostofSalesIssueVal1, Me.SumofRemainQty1, Me.SumofRemainValue1, Me.SumofOverQty1, Me.SumofOverValue1, Me.SumofInvValue1, Me.SumofInvQty1})
        Me.GroupFooterSection1.KeepTogether = true
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQuoteQty1
        '
        Me.SumofQuoteQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteQty1.CanGrow = false
        Me.SumofQuoteQty1.DataField = "QuoteQty"
        Me.SumofQuoteQty1.Height = 0.15!
        Me.SumofQuoteQty1.Left = 2.457!
        Me.SumofQuoteQty1.Name = "SumofQuoteQty1"
        Me.SumofQuoteQty1.OutputFormat = resources.GetString("SumofQuoteQty1.OutputFormat")
        Me.SumofQuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofQuoteQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteQty1.Text = "Sum ({tblMatrix.QuoteQty}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteQty1.Top = 0.028!
        Me.SumofQuoteQty1.Width = 0.5500002!
        '
        'SumofQuoteValue1
        '
        Me.SumofQuoteValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteValue1.CanGrow = false
        Me.SumofQuoteValue1.DataField = "QuoteValue"
        Me.SumofQuoteValue1.Height = 0.15!
        Me.SumofQuoteValue1.Left = 3.057!
        Me.SumofQuoteValue1.Name = "SumofQuoteValue1"
        Me.SumofQuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofQuoteValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteValue1.Text = "Sum ({tblMatrix.QuoteValue}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteValue1.Top = 0.028!
        Me.SumofQuoteValue1.Width = 0.789!
        '
        'SumofSoQty1
        '
        Me.SumofSoQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoQty1.CanGrow = false
        Me.SumofSoQty1.DataField = "SoQty"
        Me.SumofSoQty1.Height = 0.15!
        Me.SumofSoQty1.Left = 3.896!
        Me.SumofSoQty1.Name = "SumofSoQty1"
        Me.SumofSoQty1.OutputFormat = resources.GetString("SumofSoQty1.OutputFormat")
        Me.SumofSoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofSoQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoQty1.Text = "Sum ({tblMatrix.SoQty}, {tblMatrix.ProjectNumber})"
        Me.SumofSoQty1.Top = 0.028!
        Me.SumofSoQty1.Width = 0.5499998!
        '
        'SumofSoValue1
        '
        Me.SumofSoValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoValue1.CanGrow = false
        Me.SumofSoValue1.DataField = "SoValue"
        Me.SumofSoValue1.Height = 0.15!
        Me.SumofSoValue1.Left = 4.496!
        Me.SumofSoValue1.Name = "SumofSoValue1"
        Me.SumofSoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofSoValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoValue1.Text = "Sum ({tblMatrix.SoValue}, {tblMatrix.ProjectNumber})"
        Me.SumofSoValue1.Top = 0.028!
        Me.SumofSoValue1.Width = 0.789!
        '
        'SumofCostofSalesIssueQty1
        '
        Me.SumofCostofSalesIssueQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostofSalesIssueQty1.CanGrow = false
        Me.SumofCostofSalesIssueQty1.DataField = "CostofSalesIssueQty"
        Me.SumofCostofSalesIssueQty1.Height = 0.15!
        Me.SumofCostofSalesIssueQty1.Left = 6.774!
        Me.SumofCostofSalesIssueQty1.Name = "SumofCostofSalesIssueQty1"
        Me.SumofCostofSalesIssueQty1.OutputFormat = resources.GetString("SumofCostofSalesIssueQty1.OutputFormat")
        Me.SumofCostofSalesIssueQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofCostofSalesIssueQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostofSalesIssueQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostofSalesIssueQty1.Text = "Sum ({tblMatrix.CostofSalesIssueQty}, {tblMatrix.ProjectNumber})"
        Me.SumofCostofSalesIssueQty1.Top = 0.028!
        Me.SumofCostofSalesIssueQty1.Width = 0.5500002!
        '
        'SumofCostofSalesIssueVal1
        '
        Me.SumofCostofSalesIssueVal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofCostofSalesIssueVal1.CanGrow = false
        Me.SumofCostofSalesIssueVal1.DataField = "CostofSalesIssueVal"
        Me.SumofCostofSalesIssueVal1.Height = 0.15!
        Me.SumofCostofSalesIssueVal1.Left = 7.374001!
        Me.SumofCostofSalesIssueVal1.Name = "SumofCostofSalesIssueVal1"
        Me.SumofCostofSalesIssueVal1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofCostofSalesIssueVal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofCostofSalesIssueVal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofCostofSalesIssueVal1.Text = "Sum ({tblMatrix.CostofSalesIssueValue}, {tblMatrix.ProjectNumber})"
        Me.SumofCostofSalesIssueVal1.Top = 0.028!
        Me.SumofCostofSalesIssueVal1.Width = 0.7889991!
        '
        'SumofRemainQty1
        '
        Me.SumofRemainQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainQty1.CanGrow = false
        Me.SumofRemainQty1.DataField = "RemainQty"
        Me.SumofRemainQty1.Height = 0.15!
        Me.SumofRemainQty1.Left = 8.213!
        Me.SumofRemainQty1.Name = "SumofRemainQty1"
        Me.SumofRemainQty1.OutputFormat = resources.GetString("SumofRemainQty1.OutputFormat")
        Me.SumofRemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofRemainQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainQty1.Text = "Sum ({tblMatrix.RemainQty}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainQty1.Top = 0.028!
        Me.SumofRemainQty1.Width = 0.5500002!
        '
        'SumofRemainValue1
        '
        Me.SumofRemainValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainValue1.CanGrow = false
        Me.SumofRemainValue1.DataField = "RemainValue"
        Me.SumofRemainValue1.Height = 0.15!
        Me.SumofRemainValue1.Left = 8.813001!
        Me.SumofRemainValue1.Name = "SumofRemainValue1"
        Me.SumofRemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofRemainValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainValue1.Text = "Sum ({tblMatrix.RemainValue}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainValue1.Top = 0.028!
        Me.SumofRemainValue1.Width = 0.7889995!
        '
        'SumofOverQty1
        '
        Me.SumofOverQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverQty1.CanGrow = false
        Me.SumofOverQty1.DataField = "OverQty"
        Me.SumofOverQty1.Height = 0.15!
        Me.SumofOverQty1.Left = 9.652!
        Me.SumofOverQty1.Name = "SumofOverQty1"
        Me.SumofOverQty1.OutputFormat = resources.GetString("SumofOverQty1.OutputFormat")
        Me.SumofOverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofOverQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverQty1.Text = "Sum ({tblMatrix.OverQty}, {tblMatrix.ProjectNumber})"
        Me.SumofOverQty1.Top = 0.028!
        Me.SumofOverQty1.Width = 0.5500003!
        '
        'SumofOverValue1
        '
        Me.SumofOverValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverValue1.CanGrow = false
        Me.SumofOverValue1.DataField = "OverValue"
        Me.SumofOverValue1.Height = 0.15!
        Me.SumofOverValue1.Left = 10.252!
        Me.SumofOverValue1.Name = "SumofOverValue1"
        Me.SumofOverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofOverValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverValue1.Text = "Sum ({tblMatrix.OverValue}, {tblMatrix.ProjectNumber})"
        Me.SumofOverValue1.Top = 0.028!
        Me.SumofOverValue1.Width = 0.7889996!
        '
        'SumofInvValue1
        '
        Me.SumofInvValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvValue1.CanGrow = false
        Me.SumofInvValue1.CurrencyCulture = New System.Globalization.CultureInfo("en-US")
        Me.SumofInvValue1.DataField = "InvValue"
        Me.SumofInvValue1.Height = 0.15!
        Me.SumofInvValue1.Left = 5.935!
        Me.SumofInvValue1.Name = "SumofInvValue1"
        Me.SumofInvValue1.OutputFormat = resources.GetString("SumofInvValue1.OutputFormat")
        Me.SumofInvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofInvValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvValue1.Text = "Sum ({tblMatrix.InvValue}, {tblMatrix.ProjectNumber})"
        Me.SumofInvValue1.Top = 0.028!
        Me.SumofInvValue1.Width = 0.789!
        '
        'SumofInvQty1
        '
        Me.SumofInvQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvQty1.CanGrow = false
        Me.SumofInvQty1.DataField = "InvQty"
        Me.SumofInvQty1.Height = 0.15!
        Me.SumofInvQty1.Left = 5.335!
        Me.SumofInvQty1.Name = "SumofInvQty1"
        Me.SumofInvQty1.OutputFormat = resources.GetString("SumofInvQty1.OutputFormat")
        Me.SumofInvQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-"& _ 
    "char-set: 0"
        Me.SumofInvQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvQty1.Tag = ""
        Me.SumofInvQty1.Text = "Sum ({tblMatrix.InvQty}, {tblMatrix.ProjectNumber})"
        Me.SumofInvQty1.Top = 0.028!
        Me.SumofInvQty1.Width = 0.5500003!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = false
        Me.CoName.QueryCreated = false
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = false
        Me.ReportFooter.QueryCreated = false
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'asat
        '
        Me.asat.DefaultValue = ""
        Me.asat.Key = "asat"
        Me.asat.Prompt = Nothing
        Me.asat.PromptUser = false
        Me.asat.QueryCreated = false
        Me.asat.Tag = Nothing
        Me.asat.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsProjSalesMatrix1
        '
        Me.DsProjSalesMatrix1.DataSetName = "dsProjSalesMatrix"
        Me.DsProjSalesMatrix1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'chkExcludeCOG
        '
        Me.chkExcludeCOG.DefaultValue = ""
        Me.chkExcludeCOG.Key = "chkExcludeCOG"
        Me.chkExcludeCOG.Prompt = Nothing
        Me.chkExcludeCOG.PromptUser = false
        Me.chkExcludeCOG.QueryCreated = false
        Me.chkExcludeCOG.Tag = Nothing
        Me.chkExcludeCOG.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Boolean]
        '
        'arProjPurchMatrix
        '
        Me.MasterReport = false
        Me.DataMember = "tblMatrix"
        Me.DataSource = Me.DsProjSalesMatrix1
        Me.PageSettings.DefaultPaperSize = false
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.asat, Me.chkExcludeCOG})
        Me.PrintWidth = 11.08749!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size" & _ 
            ": 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PartDescription1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.QuoteQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.QuoteValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SoQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SoValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RemainQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RemainValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.OverQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.OverValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.InvValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.InvQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CostofSalesIssueQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CostofSalesIssueVal1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofQuoteQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofQuoteValue2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofSoQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofSoValue2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofCostofSalesIssueQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofCostofSalesIssueVal2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofRemainQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofRemainValue2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofOverQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofOverValue2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofInvValue2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofInvQty2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CoName1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text16,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text20,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text21,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text22,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text23,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text24,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label9,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label10,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label11,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label12,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label13,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label14,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label15,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReportInfo2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Text19,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofQuoteQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofQuoteValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofSoQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofSoValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofCostofSalesIssueQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofCostofSalesIssueVal1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofRemainQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofRemainValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofOverQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofOverValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofInvValue1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.SumofInvQty1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsProjSalesMatrix1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QuoteQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QuoteValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SoQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SoValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RemainQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RemainValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OverQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OverValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofQuoteQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofQuoteValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofSoQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofSoValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostofSalesIssueQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostofSalesIssueVal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text24 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQuoteQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofQuoteValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofSoQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofSoValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostofSalesIssueQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostofSalesIssueVal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents asat As GrapeCity.ActiveReports.SectionReportModel.Parameter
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
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsProjSalesMatrix1 As NorreLio.PalladiumEnterprise.dsProjSalesMatrix
    Private WithEvents InvValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofInvValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofInvQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofInvValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofInvQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents InvQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostofSalesIssueQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostofSalesIssueVal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents chkExcludeCOG As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
