Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arProjCombMatrix
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjCombMatrix))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QuoteQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QuoteValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SoQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SoValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RemainQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RemainValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OverQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OverValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvCostQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvCostValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofQuoteQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofQuoteValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofSoValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumInvCostQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumInvCostValue2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text24 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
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
        Me.SumofInvQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofInvValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemainValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOverValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumInvCostQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumInvCostValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.asat = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjCombMatrix1 = New NorreLio.PalladiumEnterprise.dsProjCombMatrix()
        Me.chkExcludeCOG = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuoteQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuoteValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SoQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SoValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemainQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemainValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvCostQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvCostValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuoteQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuoteValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofSoQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofSoValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofInvQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofInvValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemainQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemainValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOverQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOverValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumInvCostQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumInvCostValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuoteQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuoteValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofSoQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofSoValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofInvQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofInvValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemainQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemainValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOverQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOverValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumInvCostQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumInvCostValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProjCombMatrix1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDescription1, Me.QuoteQty1, Me.QuoteValue1, Me.SoQty1, Me.SoValue1, Me.InvQty1, Me.InvValue1, Me.RemainQty1, Me.RemainValue1, Me.OverQty1, Me.OverValue1, Me.InvCostQty1, Me.InvCostValue1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.083!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" &
    "char-set: 0"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 0.8233333!
        '
        'PartDescription1
        '
        Me.PartDescription1.DataField = "PartDescription"
        Me.PartDescription1.Height = 0.15!
        Me.PartDescription1.Left = 0.956!
        Me.PartDescription1.Name = "PartDescription1"
        Me.PartDescription1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" &
    "char-set: 0"
        Me.PartDescription1.Text = "PartDescription"
        Me.PartDescription1.Top = 0!
        Me.PartDescription1.Width = 1.479!
        '
        'QuoteQty1
        '
        Me.QuoteQty1.CanGrow = False
        Me.QuoteQty1.DataField = "QuoteQty"
        Me.QuoteQty1.Height = 0.15!
        Me.QuoteQty1.Left = 2.485!
        Me.QuoteQty1.Name = "QuoteQty1"
        Me.QuoteQty1.OutputFormat = resources.GetString("QuoteQty1.OutputFormat")
        Me.QuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.QuoteQty1.Text = "QuoteQty"
        Me.QuoteQty1.Top = 0!
        Me.QuoteQty1.Width = 0.5690001!
        '
        'QuoteValue1
        '
        Me.QuoteValue1.CanGrow = False
        Me.QuoteValue1.DataField = "QuoteValue"
        Me.QuoteValue1.Height = 0.15!
        Me.QuoteValue1.Left = 3.104!
        Me.QuoteValue1.Name = "QuoteValue1"
        Me.QuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.QuoteValue1.Text = "QuoteValue"
        Me.QuoteValue1.Top = 0!
        Me.QuoteValue1.Width = 0.7970002!
        '
        'SoQty1
        '
        Me.SoQty1.CanGrow = False
        Me.SoQty1.DataField = "RqQty"
        Me.SoQty1.Height = 0.15!
        Me.SoQty1.Left = 3.964!
        Me.SoQty1.Name = "SoQty1"
        Me.SoQty1.OutputFormat = resources.GetString("SoQty1.OutputFormat")
        Me.SoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SoQty1.Text = "RqQty"
        Me.SoQty1.Top = 0!
        Me.SoQty1.Width = 0.5689998!
        '
        'SoValue1
        '
        Me.SoValue1.CanGrow = False
        Me.SoValue1.DataField = "RqValue"
        Me.SoValue1.Height = 0.15!
        Me.SoValue1.Left = 4.57!
        Me.SoValue1.Name = "SoValue1"
        Me.SoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SoValue1.Text = "RqValue"
        Me.SoValue1.Top = 0!
        Me.SoValue1.Width = 0.7969999!
        '
        'InvQty1
        '
        Me.InvQty1.CanGrow = False
        Me.InvQty1.DataField = "InvQty"
        Me.InvQty1.Height = 0.15!
        Me.InvQty1.Left = 5.438!
        Me.InvQty1.Name = "InvQty1"
        Me.InvQty1.OutputFormat = resources.GetString("InvQty1.OutputFormat")
        Me.InvQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvQty1.Text = "InvQty"
        Me.InvQty1.Top = 0!
        Me.InvQty1.Width = 0.5479998!
        '
        'InvValue1
        '
        Me.InvValue1.CanGrow = False
        Me.InvValue1.DataField = "InvValue"
        Me.InvValue1.Height = 0.15!
        Me.InvValue1.Left = 6.036!
        Me.InvValue1.Name = "InvValue1"
        Me.InvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvValue1.Text = "InvValue"
        Me.InvValue1.Top = 0!
        Me.InvValue1.Width = 0.7969999!
        '
        'RemainQty1
        '
        Me.RemainQty1.CanGrow = False
        Me.RemainQty1.DataField = "PIQty"
        Me.RemainQty1.Height = 0.15!
        Me.RemainQty1.Left = 8.349!
        Me.RemainQty1.Name = "RemainQty1"
        Me.RemainQty1.OutputFormat = resources.GetString("RemainQty1.OutputFormat")
        Me.RemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RemainQty1.Text = "PIQty"
        Me.RemainQty1.Top = 0!
        Me.RemainQty1.Width = 0.5690012!
        '
        'RemainValue1
        '
        Me.RemainValue1.CanGrow = False
        Me.RemainValue1.DataField = "PIValue"
        Me.RemainValue1.Height = 0.15!
        Me.RemainValue1.Left = 8.968!
        Me.RemainValue1.Name = "RemainValue1"
        Me.RemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RemainValue1.Text = "PIValue"
        Me.RemainValue1.Top = 0!
        Me.RemainValue1.Width = 0.797!
        '
        'OverQty1
        '
        Me.OverQty1.CanGrow = False
        Me.OverQty1.DataField = "QuProfit"
        Me.OverQty1.Height = 0.15!
        Me.OverQty1.Left = 9.815001!
        Me.OverQty1.Name = "OverQty1"
        Me.OverQty1.OutputFormat = resources.GetString("OverQty1.OutputFormat")
        Me.OverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.OverQty1.Text = "QuProfit"
        Me.OverQty1.Top = 0!
        Me.OverQty1.Width = 0.5690002!
        '
        'OverValue1
        '
        Me.OverValue1.CanGrow = False
        Me.OverValue1.DataField = "InvProfit"
        Me.OverValue1.Height = 0.15!
        Me.OverValue1.Left = 10.434!
        Me.OverValue1.Name = "OverValue1"
        Me.OverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.OverValue1.Text = "InvProfit"
        Me.OverValue1.Top = 0!
        Me.OverValue1.Width = 0.7969999!
        '
        'InvCostQty1
        '
        Me.InvCostQty1.CanGrow = False
        Me.InvCostQty1.DataField = "InventoryQty"
        Me.InvCostQty1.Height = 0.15!
        Me.InvCostQty1.Left = 6.883!
        Me.InvCostQty1.Name = "InvCostQty1"
        Me.InvCostQty1.OutputFormat = resources.GetString("InvCostQty1.OutputFormat")
        Me.InvCostQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvCostQty1.Text = "InventoryQty"
        Me.InvCostQty1.Top = 0!
        Me.InvCostQty1.Width = 0.5650001!
        '
        'InvCostValue1
        '
        Me.InvCostValue1.CanGrow = False
        Me.InvCostValue1.DataField = "InventoryValue"
        Me.InvCostValue1.Height = 0.15!
        Me.InvCostValue1.Left = 7.502!
        Me.InvCostValue1.Name = "InvCostValue1"
        Me.InvCostValue1.OutputFormat = resources.GetString("InvCostValue1.OutputFormat")
        Me.InvCostValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvCostValue1.Text = "InventoryValue"
        Me.InvCostValue1.Top = 0!
        Me.InvCostValue1.Width = 0.7959999!
        '
        'Section1
        '
        Me.Section1.Height = 0!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty2, Me.SumofQuoteValue2, Me.SumofSoQty2, Me.SumofSoValue2, Me.SumofInvQty2, Me.SumofInvValue2, Me.SumofRemainQty2, Me.SumofRemainValue2, Me.SumofOverQty2, Me.SumofOverValue2, Me.SumInvCostQty2, Me.SumInvCostValue2})
        Me.Section4.Height = 0.1888889!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofQuoteQty2
        '
        Me.SumofQuoteQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofQuoteQty2.CanGrow = False
        Me.SumofQuoteQty2.DataField = "QuoteQty"
        Me.SumofQuoteQty2.Height = 0.15!
        Me.SumofQuoteQty2.Left = 2.485!
        Me.SumofQuoteQty2.Name = "SumofQuoteQty2"
        Me.SumofQuoteQty2.OutputFormat = resources.GetString("SumofQuoteQty2.OutputFormat")
        Me.SumofQuoteQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteQty2.SummaryGroup = "Section1"
        Me.SumofQuoteQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteQty2.Text = "Sum ({tblMatrix.QuoteQty})"
        Me.SumofQuoteQty2.Top = 0!
        Me.SumofQuoteQty2.Width = 0.5690001!
        '
        'SumofQuoteValue2
        '
        Me.SumofQuoteValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofQuoteValue2.CanGrow = False
        Me.SumofQuoteValue2.DataField = "QuoteValue"
        Me.SumofQuoteValue2.Height = 0.15!
        Me.SumofQuoteValue2.Left = 3.104!
        Me.SumofQuoteValue2.Name = "SumofQuoteValue2"
        Me.SumofQuoteValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteValue2.SummaryGroup = "Section1"
        Me.SumofQuoteValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteValue2.Text = "Sum ({tblMatrix.QuoteValue})"
        Me.SumofQuoteValue2.Top = 0!
        Me.SumofQuoteValue2.Width = 0.7968338!
        '
        'SumofSoQty2
        '
        Me.SumofSoQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofSoQty2.CanGrow = False
        Me.SumofSoQty2.DataField = "RqQty"
        Me.SumofSoQty2.Height = 0.15!
        Me.SumofSoQty2.Left = 3.951!
        Me.SumofSoQty2.Name = "SumofSoQty2"
        Me.SumofSoQty2.OutputFormat = resources.GetString("SumofSoQty2.OutputFormat")
        Me.SumofSoQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoQty2.SummaryGroup = "Section1"
        Me.SumofSoQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoQty2.Text = "Sum ({tblMatrix.RqQty})"
        Me.SumofSoQty2.Top = 0!
        Me.SumofSoQty2.Width = 0.5689998!
        '
        'SumofSoValue2
        '
        Me.SumofSoValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofSoValue2.CanGrow = False
        Me.SumofSoValue2.DataField = "RqValue"
        Me.SumofSoValue2.Height = 0.15!
        Me.SumofSoValue2.Left = 4.57!
        Me.SumofSoValue2.Name = "SumofSoValue2"
        Me.SumofSoValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoValue2.SummaryGroup = "Section1"
        Me.SumofSoValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoValue2.Text = "Sum ({tblMatrix.RqValue})"
        Me.SumofSoValue2.Top = 0!
        Me.SumofSoValue2.Width = 0.7969999!
        '
        'SumofInvQty2
        '
        Me.SumofInvQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofInvQty2.CanGrow = False
        Me.SumofInvQty2.DataField = "InvQty"
        Me.SumofInvQty2.Height = 0.15!
        Me.SumofInvQty2.Left = 5.417!
        Me.SumofInvQty2.Name = "SumofInvQty2"
        Me.SumofInvQty2.OutputFormat = resources.GetString("SumofInvQty2.OutputFormat")
        Me.SumofInvQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvQty2.SummaryGroup = "Section1"
        Me.SumofInvQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvQty2.Text = "Sum ({tblMatrix.InvQty})"
        Me.SumofInvQty2.Top = 0!
        Me.SumofInvQty2.Width = 0.5691666!
        '
        'SumofInvValue2
        '
        Me.SumofInvValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofInvValue2.CanGrow = False
        Me.SumofInvValue2.DataField = "InvValue"
        Me.SumofInvValue2.Height = 0.15!
        Me.SumofInvValue2.Left = 6.036!
        Me.SumofInvValue2.Name = "SumofInvValue2"
        Me.SumofInvValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvValue2.SummaryGroup = "Section1"
        Me.SumofInvValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvValue2.Text = "Sum ({tblMatrix.InvValue})"
        Me.SumofInvValue2.Top = 0!
        Me.SumofInvValue2.Width = 0.7968326!
        '
        'SumofRemainQty2
        '
        Me.SumofRemainQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRemainQty2.CanGrow = False
        Me.SumofRemainQty2.DataField = "PIQty"
        Me.SumofRemainQty2.Height = 0.15!
        Me.SumofRemainQty2.Left = 8.396999!
        Me.SumofRemainQty2.Name = "SumofRemainQty2"
        Me.SumofRemainQty2.OutputFormat = resources.GetString("SumofRemainQty2.OutputFormat")
        Me.SumofRemainQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainQty2.SummaryGroup = "Section1"
        Me.SumofRemainQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainQty2.Text = "Sum ({tblMatrix.PIQty})"
        Me.SumofRemainQty2.Top = 0!
        Me.SumofRemainQty2.Width = 0.5210008!
        '
        'SumofRemainValue2
        '
        Me.SumofRemainValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRemainValue2.CanGrow = False
        Me.SumofRemainValue2.DataField = "PIValue"
        Me.SumofRemainValue2.Height = 0.15!
        Me.SumofRemainValue2.Left = 8.968!
        Me.SumofRemainValue2.Name = "SumofRemainValue2"
        Me.SumofRemainValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainValue2.SummaryGroup = "Section1"
        Me.SumofRemainValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainValue2.Text = "Sum ({tblMatrix.PIValue})"
        Me.SumofRemainValue2.Top = 0!
        Me.SumofRemainValue2.Width = 0.7966661!
        '
        'SumofOverQty2
        '
        Me.SumofOverQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofOverQty2.CanGrow = False
        Me.SumofOverQty2.DataField = "QuProfit"
        Me.SumofOverQty2.Height = 0.15!
        Me.SumofOverQty2.Left = 9.815001!
        Me.SumofOverQty2.Name = "SumofOverQty2"
        Me.SumofOverQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverQty2.SummaryGroup = "Section1"
        Me.SumofOverQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverQty2.Text = "Sum ({tblMatrix.QuProfit})"
        Me.SumofOverQty2.Top = 0!
        Me.SumofOverQty2.Width = 0.5690002!
        '
        'SumofOverValue2
        '
        Me.SumofOverValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofOverValue2.CanGrow = False
        Me.SumofOverValue2.DataField = "InvProfit"
        Me.SumofOverValue2.Height = 0.15!
        Me.SumofOverValue2.Left = 10.434!
        Me.SumofOverValue2.Name = "SumofOverValue2"
        Me.SumofOverValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverValue2.SummaryGroup = "Section1"
        Me.SumofOverValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverValue2.Text = "Sum ({tblMatrix.InvProfit})"
        Me.SumofOverValue2.Top = 0!
        Me.SumofOverValue2.Width = 0.7969999!
        '
        'SumInvCostQty2
        '
        Me.SumInvCostQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumInvCostQty2.CanGrow = False
        Me.SumInvCostQty2.DataField = "InventoryQty"
        Me.SumInvCostQty2.Height = 0.15!
        Me.SumInvCostQty2.Left = 6.883!
        Me.SumInvCostQty2.Name = "SumInvCostQty2"
        Me.SumInvCostQty2.OutputFormat = resources.GetString("SumInvCostQty2.OutputFormat")
        Me.SumInvCostQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumInvCostQty2.SummaryGroup = "Section1"
        Me.SumInvCostQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumInvCostQty2.Text = "Sum ({tblMatrix.InventoryQty})"
        Me.SumInvCostQty2.Top = 0!
        Me.SumInvCostQty2.Width = 0.5690008!
        '
        'SumInvCostValue2
        '
        Me.SumInvCostValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumInvCostValue2.CanGrow = False
        Me.SumInvCostValue2.DataField = "InventoryValue"
        Me.SumInvCostValue2.Height = 0.15!
        Me.SumInvCostValue2.Left = 7.511001!
        Me.SumInvCostValue2.Name = "SumInvCostValue2"
        Me.SumInvCostValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumInvCostValue2.SummaryGroup = "Section1"
        Me.SumInvCostValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumInvCostValue2.Text = "Sum ({tblMatrix.InventoryValue})"
        Me.SumInvCostValue2.Top = 0!
        Me.SumInvCostValue2.Width = 0.7878346!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text16, Me.Text20, Me.Text21, Me.Text22, Me.Text23, Me.Text24, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.ReportInfo1, Me.Label13, Me.Label14, Me.Label15})
        Me.Section2.Height = 1.005333!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.229!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0!
        Me.CoName1.Width = 5.083333!
        '
        'Text16
        '
        Me.Text16.DataField = "= +""Project Combined Matrix As At:"" +param:asat"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Project Combined Matrix As At: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?AsAt}"
        Me.Text16.Top = 0.281!
        Me.Text16.Width = 4.916667!
        '
        'Text20
        '
        Me.Text20.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text20.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Height = 0.18!
        Me.Text20.HyperLink = Nothing
        Me.Text20.Left = 2.485!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text20.Text = "Tender / Change Orders (QU)"
        Me.Text20.Top = 0.622!
        Me.Text20.Width = 1.416!
        '
        'Text21
        '
        Me.Text21.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text21.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text21.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Height = 0.18!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 3.951!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text21.Text = "Budgeted (Requisitions)"
        Me.Text21.Top = 0.622!
        Me.Text21.Width = 1.416!
        '
        'Text22
        '
        Me.Text22.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text22.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text22.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text22.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text22.Height = 0.18!
        Me.Text22.HyperLink = Nothing
        Me.Text22.Left = 5.417!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text22.Text = "Revenue (Invoice)"
        Me.Text22.Top = 0.622!
        Me.Text22.Width = 1.416!
        '
        'Text23
        '
        Me.Text23.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text23.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text23.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text23.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text23.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text23.Height = 0.18!
        Me.Text23.HyperLink = Nothing
        Me.Text23.Left = 8.349!
        Me.Text23.Name = "Text23"
        Me.Text23.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text23.Text = "Purchases (Invoice)"
        Me.Text23.Top = 0.622!
        Me.Text23.Width = 1.416!
        '
        'Text24
        '
        Me.Text24.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text24.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text24.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text24.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Text24.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text24.Height = 0.18!
        Me.Text24.HyperLink = Nothing
        Me.Text24.Left = 9.815!
        Me.Text24.Name = "Text24"
        Me.Text24.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text24.Text = "Profitability (Values)"
        Me.Text24.Top = 0.622!
        Me.Text24.Width = 1.416!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.836!
        Me.Label1.Width = 0.8230833!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.956!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.836!
        Me.Label2.Width = 1.478667!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.485!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.836!
        Me.Label3.Width = 0.569!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.104!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Value"
        Me.Label4.Top = 0.836!
        Me.Label4.Width = 0.7970002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.951!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.836!
        Me.Label5.Width = 0.569!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 4.57!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Value"
        Me.Label6.Top = 0.836!
        Me.Label6.Width = 0.797!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.417!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Qty"
        Me.Label7.Top = 0.836!
        Me.Label7.Width = 0.569!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.036!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Value"
        Me.Label8.Top = 0.836!
        Me.Label8.Width = 0.797!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.349!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Qty"
        Me.Label9.Top = 0.836!
        Me.Label9.Width = 0.569!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.968!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right"
        Me.Label10.Text = "Value"
        Me.Label10.Top = 0.836!
        Me.Label10.Width = 0.797!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.815!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; text-align: right"
        Me.Label11.Text = "Estimated"
        Me.Label11.Top = 0.836!
        Me.Label11.Width = 0.569!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 10.434!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right"
        Me.Label12.Text = "Value"
        Me.Label12.Top = 0.836!
        Me.Label12.Width = 0.797!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.679001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right"
        Me.ReportInfo1.Top = 0!
        Me.ReportInfo1.Width = 2.551969!
        '
        'Label13
        '
        Me.Label13.Border.BottomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.LeftColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.RightColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Border.TopColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Height = 0.18!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 6.883!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Label13.Text = "COS (Sales,Issues & Adj)"
        Me.Label13.Top = 0.622!
        Me.Label13.Width = 1.416!
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 6.883!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt; text-align: right"
        Me.Label14.Text = "Qty"
        Me.Label14.Top = 0.836!
        Me.Label14.Width = 0.569!
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 7.502!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8pt; text-align: right"
        Me.Label15.Text = "Value"
        Me.Label15.Top = 0.836!
        Me.Label15.Width = 0.797!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Height = 0.28125!
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 7.314!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right"
        Me.Text1.Text = "Powered by Sample Vendor (Pty) Ltd® - ©2017 (www.vendor.example)"
        Me.Text1.Top = 0.039!
        Me.Text1.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.039!
        Me.ReportInfo2.Width = 2.551969!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text19})
        Me.GroupHeaderSection1.DataField = "ProjectNumber"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text19
        '
        Me.Text19.Height = 0.15!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 0.167!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-ali" &
    "gn: left"
        Me.Text19.Text = "{tblMatrix.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblMatrix.ProjectName}"
        Me.Text19.Top = 0.023!
        Me.Text19.Width = 11.0!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty1, Me.SumofQuoteValue1, Me.SumofSoQty1, Me.SumofSoValue1, Me.SumofInvQty1, Me.SumofInvValue1, Me.SumofRemainQty1, Me.SumofRemainValue1, Me.SumofOverQty1, Me.SumofOverValue1, Me.SumInvCostQty1, Me.SumInvCostValue1})
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQuoteQty1
        '
        Me.SumofQuoteQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteQty1.CanGrow = False
        Me.SumofQuoteQty1.DataField = "QuoteQty"
        Me.SumofQuoteQty1.Height = 0.15!
        Me.SumofQuoteQty1.Left = 2.485!
        Me.SumofQuoteQty1.Name = "SumofQuoteQty1"
        Me.SumofQuoteQty1.OutputFormat = resources.GetString("SumofQuoteQty1.OutputFormat")
        Me.SumofQuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteQty1.Text = "Sum ({tblMatrix.QuoteQty}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteQty1.Top = 0.028!
        Me.SumofQuoteQty1.Width = 0.5690001!
        '
        'SumofQuoteValue1
        '
        Me.SumofQuoteValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteValue1.CanGrow = False
        Me.SumofQuoteValue1.DataField = "QuoteValue"
        Me.SumofQuoteValue1.Height = 0.15!
        Me.SumofQuoteValue1.Left = 3.104!
        Me.SumofQuoteValue1.Name = "SumofQuoteValue1"
        Me.SumofQuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteValue1.Text = "Sum ({tblMatrix.QuoteValue}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteValue1.Top = 0.028!
        Me.SumofQuoteValue1.Width = 0.7970002!
        '
        'SumofSoQty1
        '
        Me.SumofSoQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoQty1.CanGrow = False
        Me.SumofSoQty1.DataField = "RqQty"
        Me.SumofSoQty1.Height = 0.15!
        Me.SumofSoQty1.Left = 3.951!
        Me.SumofSoQty1.Name = "SumofSoQty1"
        Me.SumofSoQty1.OutputFormat = resources.GetString("SumofSoQty1.OutputFormat")
        Me.SumofSoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoQty1.Text = "Sum ({tblMatrix.RqQty}, {tblMatrix.ProjectNumber})"
        Me.SumofSoQty1.Top = 0.028!
        Me.SumofSoQty1.Width = 0.5689998!
        '
        'SumofSoValue1
        '
        Me.SumofSoValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoValue1.CanGrow = False
        Me.SumofSoValue1.DataField = "RqValue"
        Me.SumofSoValue1.Height = 0.15!
        Me.SumofSoValue1.Left = 4.57!
        Me.SumofSoValue1.Name = "SumofSoValue1"
        Me.SumofSoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoValue1.Text = "Sum ({tblMatrix.RqValue}, {tblMatrix.ProjectNumber})"
        Me.SumofSoValue1.Top = 0.028!
        Me.SumofSoValue1.Width = 0.7969999!
        '
        'SumofInvQty1
        '
        Me.SumofInvQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvQty1.CanGrow = False
        Me.SumofInvQty1.DataField = "InvQty"
        Me.SumofInvQty1.Height = 0.15!
        Me.SumofInvQty1.Left = 5.438!
        Me.SumofInvQty1.Name = "SumofInvQty1"
        Me.SumofInvQty1.OutputFormat = resources.GetString("SumofInvQty1.OutputFormat")
        Me.SumofInvQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvQty1.Text = "Sum ({tblMatrix.InvQty}, {tblMatrix.ProjectNumber})"
        Me.SumofInvQty1.Top = 0.028!
        Me.SumofInvQty1.Width = 0.5479998!
        '
        'SumofInvValue1
        '
        Me.SumofInvValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvValue1.CanGrow = False
        Me.SumofInvValue1.DataField = "InvValue"
        Me.SumofInvValue1.Height = 0.15!
        Me.SumofInvValue1.Left = 6.036!
        Me.SumofInvValue1.Name = "SumofInvValue1"
        Me.SumofInvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvValue1.Text = "Sum ({tblMatrix.InvValue}, {tblMatrix.ProjectNumber})"
        Me.SumofInvValue1.Top = 0.028!
        Me.SumofInvValue1.Width = 0.7969999!
        '
        'SumofRemainQty1
        '
        Me.SumofRemainQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainQty1.CanGrow = False
        Me.SumofRemainQty1.DataField = "PIQty"
        Me.SumofRemainQty1.Height = 0.15!
        Me.SumofRemainQty1.Left = 8.349!
        Me.SumofRemainQty1.Name = "SumofRemainQty1"
        Me.SumofRemainQty1.OutputFormat = resources.GetString("SumofRemainQty1.OutputFormat")
        Me.SumofRemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainQty1.Text = "Sum ({tblMatrix.PIQty}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainQty1.Top = 0.028!
        Me.SumofRemainQty1.Width = 0.5690012!
        '
        'SumofRemainValue1
        '
        Me.SumofRemainValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainValue1.CanGrow = False
        Me.SumofRemainValue1.DataField = "PIValue"
        Me.SumofRemainValue1.Height = 0.15!
        Me.SumofRemainValue1.Left = 8.968!
        Me.SumofRemainValue1.Name = "SumofRemainValue1"
        Me.SumofRemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainValue1.Text = "Sum ({tblMatrix.PIValue}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainValue1.Top = 0.028!
        Me.SumofRemainValue1.Width = 0.797!
        '
        'SumofOverQty1
        '
        Me.SumofOverQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverQty1.CanGrow = False
        Me.SumofOverQty1.DataField = "QuProfit"
        Me.SumofOverQty1.Height = 0.15!
        Me.SumofOverQty1.Left = 9.815001!
        Me.SumofOverQty1.Name = "SumofOverQty1"
        Me.SumofOverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverQty1.Text = "Sum ({tblMatrix.QuProfit}, {tblMatrix.ProjectNumber})"
        Me.SumofOverQty1.Top = 0.028!
        Me.SumofOverQty1.Width = 0.5690002!
        '
        'SumofOverValue1
        '
        Me.SumofOverValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverValue1.CanGrow = False
        Me.SumofOverValue1.DataField = "InvProfit"
        Me.SumofOverValue1.Height = 0.15!
        Me.SumofOverValue1.Left = 10.434!
        Me.SumofOverValue1.Name = "SumofOverValue1"
        Me.SumofOverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverValue1.Text = "Sum ({tblMatrix.InvProfit}, {tblMatrix.ProjectNumber})"
        Me.SumofOverValue1.Top = 0.028!
        Me.SumofOverValue1.Width = 0.7969999!
        '
        'SumInvCostQty1
        '
        Me.SumInvCostQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumInvCostQty1.CanGrow = False
        Me.SumInvCostQty1.DataField = "InventoryQty"
        Me.SumInvCostQty1.Height = 0.15!
        Me.SumInvCostQty1.Left = 6.887!
        Me.SumInvCostQty1.Name = "SumInvCostQty1"
        Me.SumInvCostQty1.OutputFormat = resources.GetString("SumInvCostQty1.OutputFormat")
        Me.SumInvCostQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumInvCostQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumInvCostQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumInvCostQty1.Text = "Sum ({tblMatrix.InventoryQty}, {tblMatrix.ProjectNumber})"
        Me.SumInvCostQty1.Top = 0.028!
        Me.SumInvCostQty1.Width = 0.5650001!
        '
        'SumInvCostValue1
        '
        Me.SumInvCostValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumInvCostValue1.CanGrow = False
        Me.SumInvCostValue1.DataField = "InventoryValue"
        Me.SumInvCostValue1.Height = 0.15!
        Me.SumInvCostValue1.Left = 7.502!
        Me.SumInvCostValue1.Name = "SumInvCostValue1"
        Me.SumInvCostValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumInvCostValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumInvCostValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumInvCostValue1.Text = "Sum ({tblMatrix.InventoryValue}, {tblMatrix.ProjectNumber})"
        Me.SumInvCostValue1.Top = 0.028!
        Me.SumInvCostValue1.Width = 0.7959999!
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
        'asat
        '
        Me.asat.DefaultValue = ""
        Me.asat.Key = "asat"
        Me.asat.Prompt = Nothing
        Me.asat.PromptUser = False
        Me.asat.QueryCreated = False
        Me.asat.Tag = Nothing
        Me.asat.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsProjCombMatrix1
        '
        Me.DsProjCombMatrix1.DataSetName = "dsProjCombMatrix"
        Me.DsProjCombMatrix1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'chkExcludeCOG
        '
        Me.chkExcludeCOG.DefaultValue = ""
        Me.chkExcludeCOG.Key = "chkExcludeCOG"
        Me.chkExcludeCOG.Prompt = Nothing
        Me.chkExcludeCOG.PromptUser = False
        Me.chkExcludeCOG.QueryCreated = False
        Me.chkExcludeCOG.Tag = Nothing
        Me.chkExcludeCOG.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Boolean]
        '
        'arProjCombMatrix
        '
        Me.MasterReport = False
        Me.DataMember = "tblMatrix"
        Me.DataSource = Me.DsProjCombMatrix1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.asat, Me.chkExcludeCOG})
        Me.PrintWidth = 11.35833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" &
            "r-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: b" &
            "old", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuoteQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuoteValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SoQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SoValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemainQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemainValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvCostQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvCostValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuoteQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuoteValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofSoQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofSoValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofInvQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofInvValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemainQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemainValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOverQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOverValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumInvCostQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumInvCostValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuoteQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuoteValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofSoQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofSoValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofInvQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofInvValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemainQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemainValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOverQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOverValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumInvCostQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumInvCostValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProjCombMatrix1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QuoteQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QuoteValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SoQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SoValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents InvQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents InvValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents SumofInvQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofInvValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents SumofInvQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofInvValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemainValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOverValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents asat As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsProjCombMatrix1 As dsProjCombMatrix
    Private WithEvents InvCostQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents InvCostValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumInvCostQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumInvCostValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumInvCostQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumInvCostValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents chkExcludeCOG As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
