' Prints a landscape table of quote, sales-order, invoiced, remaining and over quantities and
' values for each part, with a title and subtotals for each project and grand totals at the end.
' InitializeComponent builds every section, control and parameter and binds the report to the
' tblMatrix table of DsProjSalesMatrix1. At run time ReportStart first picks the money format from
' mSystemVariables.PL_CurrencyDecimal. Then, for each project, the group header Format writes the
' title, and each detail Format trims quantity decimals and turns zeros into dashes. The
' BeforePrint handlers of the group footer and the report footer apply the same dash rule to the
' totals. Sections are added in this order: report header, page header, group header, detail,
' group footer, page footer, report footer.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Landscape A4 report over tblMatrix of dsProjSalesMatrix, with one group per ProjectNumber. A
''' group header prints each time ProjectNumber changes, so rows must arrive sorted by project or a
''' project will be split into several groups with separate subtotals.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arProjSalesMatrix
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' The designer builds all sections, controls and parameters in InitializeComponent. The event
    ''' handlers depend on those controls, so they need it to have run first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only passes disposing on to SectionReport; this class adds no cleanup of its own for its
    ''' controls, parameters or dataset.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjSalesMatrix))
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
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.asat = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjSalesMatrix1 = New NorreLio.PalladiumEnterprise.dsProjSalesMatrix()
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
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.DsProjSalesMatrix1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDescription1, Me.QuoteQty1, Me.QuoteValue1, Me.SoQty1, Me.SoValue1, Me.InvQty1, Me.InvValue1, Me.RemainQty1, Me.RemainValue1, Me.OverQty1, Me.OverValue1})
        Me.Section3.Height = 0.155!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.167!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" &
    "char-set: 0"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 0.9060001!
        '
        'PartDescription1
        '
        Me.PartDescription1.DataField = "PartDescription"
        Me.PartDescription1.Height = 0.15!
        Me.PartDescription1.Left = 1.123!
        Me.PartDescription1.Name = "PartDescription1"
        Me.PartDescription1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: left; ddo-" &
    "char-set: 0"
        Me.PartDescription1.Text = "PartDescription"
        Me.PartDescription1.Top = 0.0!
        Me.PartDescription1.Width = 1.952!
        '
        'QuoteQty1
        '
        Me.QuoteQty1.CanGrow = False
        Me.QuoteQty1.DataField = "QuoteQty"
        Me.QuoteQty1.Height = 0.15!
        Me.QuoteQty1.Left = 3.125!
        Me.QuoteQty1.Name = "QuoteQty1"
        Me.QuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.QuoteQty1.Text = "QuoteQty"
        Me.QuoteQty1.Top = 0.0!
        Me.QuoteQty1.Width = 0.6499997!
        '
        'QuoteValue1
        '
        Me.QuoteValue1.CanGrow = False
        Me.QuoteValue1.DataField = "QuoteValue"
        Me.QuoteValue1.Height = 0.15!
        Me.QuoteValue1.Left = 3.825!
        Me.QuoteValue1.Name = "QuoteValue1"
        Me.QuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.QuoteValue1.Text = "QuoteValue"
        Me.QuoteValue1.Top = 0.0!
        Me.QuoteValue1.Width = 0.8800002!
        '
        'SoQty1
        '
        Me.SoQty1.CanGrow = False
        Me.SoQty1.DataField = "SoQty"
        Me.SoQty1.Height = 0.15!
        Me.SoQty1.Left = 4.765!
        Me.SoQty1.Name = "SoQty1"
        Me.SoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SoQty1.Text = "SoQty"
        Me.SoQty1.Top = 0.0!
        Me.SoQty1.Width = 0.6500002!
        '
        'SoValue1
        '
        Me.SoValue1.CanGrow = False
        Me.SoValue1.DataField = "SoValue"
        Me.SoValue1.Height = 0.15!
        Me.SoValue1.Left = 5.465!
        Me.SoValue1.Name = "SoValue1"
        Me.SoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SoValue1.Text = "SoValue"
        Me.SoValue1.Top = 0.0!
        Me.SoValue1.Width = 0.8800002!
        '
        'InvQty1
        '
        Me.InvQty1.CanGrow = False
        Me.InvQty1.DataField = "InvQty"
        Me.InvQty1.Height = 0.15!
        Me.InvQty1.Left = 6.391!
        Me.InvQty1.Name = "InvQty1"
        Me.InvQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvQty1.Text = "InvQty"
        Me.InvQty1.Top = 0.0!
        Me.InvQty1.Width = 0.6500002!
        '
        'InvValue1
        '
        Me.InvValue1.CanGrow = False
        Me.InvValue1.DataField = "InvValue"
        Me.InvValue1.Height = 0.15!
        Me.InvValue1.Left = 7.091001!
        Me.InvValue1.Name = "InvValue1"
        Me.InvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.InvValue1.Text = "InvValue"
        Me.InvValue1.Top = 0.0!
        Me.InvValue1.Width = 0.8799998!
        '
        'RemainQty1
        '
        Me.RemainQty1.CanGrow = False
        Me.RemainQty1.DataField = "RemainQty"
        Me.RemainQty1.Height = 0.15!
        Me.RemainQty1.Left = 8.021!
        Me.RemainQty1.Name = "RemainQty1"
        Me.RemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RemainQty1.Text = "RemainQty"
        Me.RemainQty1.Top = 0.0!
        Me.RemainQty1.Width = 0.6500007!
        '
        'RemainValue1
        '
        Me.RemainValue1.CanGrow = False
        Me.RemainValue1.DataField = "RemainValue"
        Me.RemainValue1.Height = 0.15!
        Me.RemainValue1.Left = 8.724!
        Me.RemainValue1.Name = "RemainValue1"
        Me.RemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.RemainValue1.Text = "RemainValue"
        Me.RemainValue1.Top = 0.0!
        Me.RemainValue1.Width = 0.8800002!
        '
        'OverQty1
        '
        Me.OverQty1.CanGrow = False
        Me.OverQty1.DataField = "OverQty"
        Me.OverQty1.Height = 0.15!
        Me.OverQty1.Left = 9.654!
        Me.OverQty1.Name = "OverQty1"
        Me.OverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.OverQty1.Text = "OverQty"
        Me.OverQty1.Top = 0.0!
        Me.OverQty1.Width = 0.6500007!
        '
        'OverValue1
        '
        Me.OverValue1.CanGrow = False
        Me.OverValue1.DataField = "OverValue"
        Me.OverValue1.Height = 0.15!
        Me.OverValue1.Left = 10.354!
        Me.OverValue1.Name = "OverValue1"
        Me.OverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.OverValue1.Text = "OverValue"
        Me.OverValue1.Top = 0.0!
        Me.OverValue1.Width = 0.8800002!
        '
        'Section1
        '
        Me.Section1.Height = 0.0!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty2, Me.SumofQuoteValue2, Me.SumofSoQty2, Me.SumofSoValue2, Me.SumofInvQty2, Me.SumofInvValue2, Me.SumofRemainQty2, Me.SumofRemainValue2, Me.SumofOverQty2, Me.SumofOverValue2})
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
        Me.SumofQuoteQty2.Left = 3.125!
        Me.SumofQuoteQty2.Name = "SumofQuoteQty2"
        Me.SumofQuoteQty2.OutputFormat = resources.GetString("SumofQuoteQty2.OutputFormat")
        Me.SumofQuoteQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteQty2.SummaryGroup = "Section1"
        Me.SumofQuoteQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteQty2.Text = "Sum ({tblMatrix.QuoteQty})"
        Me.SumofQuoteQty2.Top = 0.0!
        Me.SumofQuoteQty2.Width = 0.6499997!
        '
        'SumofQuoteValue2
        '
        Me.SumofQuoteValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofQuoteValue2.CanGrow = False
        Me.SumofQuoteValue2.DataField = "QuoteValue"
        Me.SumofQuoteValue2.Height = 0.15!
        Me.SumofQuoteValue2.Left = 3.825!
        Me.SumofQuoteValue2.Name = "SumofQuoteValue2"
        Me.SumofQuoteValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteValue2.SummaryGroup = "Section1"
        Me.SumofQuoteValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofQuoteValue2.Text = "Sum ({tblMatrix.QuoteValue})"
        Me.SumofQuoteValue2.Top = 0.0!
        Me.SumofQuoteValue2.Width = 0.8800002!
        '
        'SumofSoQty2
        '
        Me.SumofSoQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofSoQty2.CanGrow = False
        Me.SumofSoQty2.DataField = "SoQty"
        Me.SumofSoQty2.Height = 0.15!
        Me.SumofSoQty2.Left = 4.765!
        Me.SumofSoQty2.Name = "SumofSoQty2"
        Me.SumofSoQty2.OutputFormat = resources.GetString("SumofSoQty2.OutputFormat")
        Me.SumofSoQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoQty2.SummaryGroup = "Section1"
        Me.SumofSoQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoQty2.Text = "Sum ({tblMatrix.SoQty})"
        Me.SumofSoQty2.Top = 0.0!
        Me.SumofSoQty2.Width = 0.6500002!
        '
        'SumofSoValue2
        '
        Me.SumofSoValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofSoValue2.CanGrow = False
        Me.SumofSoValue2.DataField = "SoValue"
        Me.SumofSoValue2.Height = 0.15!
        Me.SumofSoValue2.Left = 5.465!
        Me.SumofSoValue2.Name = "SumofSoValue2"
        Me.SumofSoValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoValue2.SummaryGroup = "Section1"
        Me.SumofSoValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofSoValue2.Text = "Sum ({tblMatrix.SoValue})"
        Me.SumofSoValue2.Top = 0.0!
        Me.SumofSoValue2.Width = 0.8800002!
        '
        'SumofInvQty2
        '
        Me.SumofInvQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofInvQty2.CanGrow = False
        Me.SumofInvQty2.DataField = "InvQty"
        Me.SumofInvQty2.Height = 0.15!
        Me.SumofInvQty2.Left = 6.391!
        Me.SumofInvQty2.Name = "SumofInvQty2"
        Me.SumofInvQty2.OutputFormat = resources.GetString("SumofInvQty2.OutputFormat")
        Me.SumofInvQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvQty2.SummaryGroup = "Section1"
        Me.SumofInvQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvQty2.Text = "Sum ({tblMatrix.InvQty})"
        Me.SumofInvQty2.Top = 0.0!
        Me.SumofInvQty2.Width = 0.6500002!
        '
        'SumofInvValue2
        '
        Me.SumofInvValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofInvValue2.CanGrow = False
        Me.SumofInvValue2.DataField = "InvValue"
        Me.SumofInvValue2.Height = 0.15!
        Me.SumofInvValue2.Left = 7.091001!
        Me.SumofInvValue2.Name = "SumofInvValue2"
        Me.SumofInvValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvValue2.SummaryGroup = "Section1"
        Me.SumofInvValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofInvValue2.Text = "Sum ({tblMatrix.InvValue})"
        Me.SumofInvValue2.Top = 0.0!
        Me.SumofInvValue2.Width = 0.8799998!
        '
        'SumofRemainQty2
        '
        Me.SumofRemainQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRemainQty2.CanGrow = False
        Me.SumofRemainQty2.DataField = "RemainQty"
        Me.SumofRemainQty2.Height = 0.15!
        Me.SumofRemainQty2.Left = 8.021!
        Me.SumofRemainQty2.Name = "SumofRemainQty2"
        Me.SumofRemainQty2.OutputFormat = resources.GetString("SumofRemainQty2.OutputFormat")
        Me.SumofRemainQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainQty2.SummaryGroup = "Section1"
        Me.SumofRemainQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainQty2.Text = "Sum ({tblMatrix.RemainQty})"
        Me.SumofRemainQty2.Top = 0.0!
        Me.SumofRemainQty2.Width = 0.6610004!
        '
        'SumofRemainValue2
        '
        Me.SumofRemainValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRemainValue2.CanGrow = False
        Me.SumofRemainValue2.DataField = "RemainValue"
        Me.SumofRemainValue2.Height = 0.15!
        Me.SumofRemainValue2.Left = 8.724!
        Me.SumofRemainValue2.Name = "SumofRemainValue2"
        Me.SumofRemainValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainValue2.SummaryGroup = "Section1"
        Me.SumofRemainValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemainValue2.Text = "Sum ({tblMatrix.RemainValue})"
        Me.SumofRemainValue2.Top = 0.0!
        Me.SumofRemainValue2.Width = 0.8770009!
        '
        'SumofOverQty2
        '
        Me.SumofOverQty2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofOverQty2.CanGrow = False
        Me.SumofOverQty2.DataField = "OverQty"
        Me.SumofOverQty2.Height = 0.15!
        Me.SumofOverQty2.Left = 9.654!
        Me.SumofOverQty2.Name = "SumofOverQty2"
        Me.SumofOverQty2.OutputFormat = resources.GetString("SumofOverQty2.OutputFormat")
        Me.SumofOverQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverQty2.SummaryGroup = "Section1"
        Me.SumofOverQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverQty2.Text = "Sum ({tblMatrix.OverQty})"
        Me.SumofOverQty2.Top = 0.0!
        Me.SumofOverQty2.Width = 0.6500007!
        '
        'SumofOverValue2
        '
        Me.SumofOverValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofOverValue2.CanGrow = False
        Me.SumofOverValue2.DataField = "OverValue"
        Me.SumofOverValue2.Height = 0.15!
        Me.SumofOverValue2.Left = 10.354!
        Me.SumofOverValue2.Name = "SumofOverValue2"
        Me.SumofOverValue2.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverValue2.SummaryGroup = "Section1"
        Me.SumofOverValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofOverValue2.Text = "Sum ({tblMatrix.OverValue})"
        Me.SumofOverValue2.Top = 0.0!
        Me.SumofOverValue2.Width = 0.8800002!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text16, Me.Text20, Me.Text21, Me.Text22, Me.Text23, Me.Text24, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12})
        Me.Section2.Height = 1.083167!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2636667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.083333!
        '
        'Text16
        '
        Me.Text16.DataField = "= +""Project Sales Matrix As At:"" +param:asat"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text16.Text = "Project Sales Matrix As At: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?AsAt}"
        Me.Text16.Top = 0.374!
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
        Me.Text20.Left = 3.125!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text20.Text = "Tender / Change Orders (QU)"
        Me.Text20.Top = 0.6666667!
        Me.Text20.Width = 1.58!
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
        Me.Text21.Left = 4.765!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text21.Text = "To Invoice (SO)"
        Me.Text21.Top = 0.6670001!
        Me.Text21.Width = 1.58!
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
        Me.Text22.Left = 6.391!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text22.Text = "Claimed (Invoiced)"
        Me.Text22.Top = 0.6670001!
        Me.Text22.Width = 1.58!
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
        Me.Text23.Left = 8.021!
        Me.Text23.Name = "Text23"
        Me.Text23.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text23.Text = "Remaining To Claim"
        Me.Text23.Top = 0.6670001!
        Me.Text23.Width = 1.58!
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
        Me.Text24.Left = 9.654!
        Me.Text24.Name = "Text24"
        Me.Text24.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text24.Text = "Overages"
        Me.Text24.Top = 0.667!
        Me.Text24.Width = 1.58!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.682!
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
        Me.Label1.Top = 0.8850001!
        Me.Label1.Width = 0.906!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.123!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.885!
        Me.Label2.Width = 1.952!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.125!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Qty"
        Me.Label3.Top = 0.8850001!
        Me.Label3.Width = 0.65!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.825!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Value"
        Me.Label4.Top = 0.885!
        Me.Label4.Width = 0.8800001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.765!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.8850001!
        Me.Label5.Width = 0.65!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.465!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Value"
        Me.Label6.Top = 0.8850001!
        Me.Label6.Width = 0.88!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.391!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Qty"
        Me.Label7.Top = 0.8850001!
        Me.Label7.Width = 0.65!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.091001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Value"
        Me.Label8.Top = 0.8850001!
        Me.Label8.Width = 0.88!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.021!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Qty"
        Me.Label9.Top = 0.8850001!
        Me.Label9.Width = 0.65!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.724!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right"
        Me.Label10.Text = "Value"
        Me.Label10.Top = 0.8850001!
        Me.Label10.Width = 0.88!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.654!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; text-align: right"
        Me.Label11.Text = "Qty"
        Me.Label11.Top = 0.8850001!
        Me.Label11.Width = 0.65!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 10.354!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right"
        Me.Label12.Text = "Value"
        Me.Label12.Top = 0.8850001!
        Me.Label12.Width = 0.88!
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
        Me.Text1.Left = 7.401!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text1.Text = "Powered by Brightline Systems Inc.® - ©2017 (www.brightline.example)"
        Me.Text1.Top = 0.083!
        Me.Text1.Width = 3.833333!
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
        Me.Text19.Left = 0.083!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.Text19.Text = "{tblMatrix.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblMatrix.ProjectName}"
        Me.Text19.Top = 0.043!
        Me.Text19.Width = 11.08333!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuoteQty1, Me.SumofQuoteValue1, Me.SumofSoQty1, Me.SumofSoValue1, Me.SumofInvQty1, Me.SumofInvValue1, Me.SumofRemainQty1, Me.SumofRemainValue1, Me.SumofOverQty1, Me.SumofOverValue1})
        Me.GroupFooterSection1.Height = 0.2201389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQuoteQty1
        '
        Me.SumofQuoteQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteQty1.CanGrow = False
        Me.SumofQuoteQty1.DataField = "QuoteQty"
        Me.SumofQuoteQty1.Height = 0.15!
        Me.SumofQuoteQty1.Left = 3.125!
        Me.SumofQuoteQty1.Name = "SumofQuoteQty1"
        Me.SumofQuoteQty1.OutputFormat = resources.GetString("SumofQuoteQty1.OutputFormat")
        Me.SumofQuoteQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteQty1.Text = "Sum ({tblMatrix.QuoteQty}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteQty1.Top = 0.028!
        Me.SumofQuoteQty1.Width = 0.6499997!
        '
        'SumofQuoteValue1
        '
        Me.SumofQuoteValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuoteValue1.CanGrow = False
        Me.SumofQuoteValue1.DataField = "QuoteValue"
        Me.SumofQuoteValue1.Height = 0.15!
        Me.SumofQuoteValue1.Left = 3.825!
        Me.SumofQuoteValue1.Name = "SumofQuoteValue1"
        Me.SumofQuoteValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofQuoteValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQuoteValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuoteValue1.Text = "Sum ({tblMatrix.QuoteValue}, {tblMatrix.ProjectNumber})"
        Me.SumofQuoteValue1.Top = 0.028!
        Me.SumofQuoteValue1.Width = 0.8800002!
        '
        'SumofSoQty1
        '
        Me.SumofSoQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoQty1.CanGrow = False
        Me.SumofSoQty1.DataField = "SoQty"
        Me.SumofSoQty1.Height = 0.15!
        Me.SumofSoQty1.Left = 4.765!
        Me.SumofSoQty1.Name = "SumofSoQty1"
        Me.SumofSoQty1.OutputFormat = resources.GetString("SumofSoQty1.OutputFormat")
        Me.SumofSoQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoQty1.Text = "Sum ({tblMatrix.SoQty}, {tblMatrix.ProjectNumber})"
        Me.SumofSoQty1.Top = 0.028!
        Me.SumofSoQty1.Width = 0.6500002!
        '
        'SumofSoValue1
        '
        Me.SumofSoValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofSoValue1.CanGrow = False
        Me.SumofSoValue1.DataField = "SoValue"
        Me.SumofSoValue1.Height = 0.15!
        Me.SumofSoValue1.Left = 5.465!
        Me.SumofSoValue1.Name = "SumofSoValue1"
        Me.SumofSoValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofSoValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofSoValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofSoValue1.Text = "Sum ({tblMatrix.SoValue}, {tblMatrix.ProjectNumber})"
        Me.SumofSoValue1.Top = 0.028!
        Me.SumofSoValue1.Width = 0.8800002!
        '
        'SumofInvQty1
        '
        Me.SumofInvQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvQty1.CanGrow = False
        Me.SumofInvQty1.DataField = "InvQty"
        Me.SumofInvQty1.Height = 0.15!
        Me.SumofInvQty1.Left = 6.391!
        Me.SumofInvQty1.Name = "SumofInvQty1"
        Me.SumofInvQty1.OutputFormat = resources.GetString("SumofInvQty1.OutputFormat")
        Me.SumofInvQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvQty1.Text = "Sum ({tblMatrix.InvQty}, {tblMatrix.ProjectNumber})"
        Me.SumofInvQty1.Top = 0.028!
        Me.SumofInvQty1.Width = 0.6500002!
        '
        'SumofInvValue1
        '
        Me.SumofInvValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofInvValue1.CanGrow = False
        Me.SumofInvValue1.DataField = "InvValue"
        Me.SumofInvValue1.Height = 0.15!
        Me.SumofInvValue1.Left = 7.091001!
        Me.SumofInvValue1.Name = "SumofInvValue1"
        Me.SumofInvValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofInvValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofInvValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofInvValue1.Text = "Sum ({tblMatrix.InvValue}, {tblMatrix.ProjectNumber})"
        Me.SumofInvValue1.Top = 0.028!
        Me.SumofInvValue1.Width = 0.8799998!
        '
        'SumofRemainQty1
        '
        Me.SumofRemainQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainQty1.CanGrow = False
        Me.SumofRemainQty1.DataField = "RemainQty"
        Me.SumofRemainQty1.Height = 0.15!
        Me.SumofRemainQty1.Left = 8.021!
        Me.SumofRemainQty1.Name = "SumofRemainQty1"
        Me.SumofRemainQty1.OutputFormat = resources.GetString("SumofRemainQty1.OutputFormat")
        Me.SumofRemainQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainQty1.Text = "Sum ({tblMatrix.RemainQty}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainQty1.Top = 0.028!
        Me.SumofRemainQty1.Width = 0.6610004!
        '
        'SumofRemainValue1
        '
        Me.SumofRemainValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemainValue1.CanGrow = False
        Me.SumofRemainValue1.DataField = "RemainValue"
        Me.SumofRemainValue1.Height = 0.15!
        Me.SumofRemainValue1.Left = 8.724!
        Me.SumofRemainValue1.Name = "SumofRemainValue1"
        Me.SumofRemainValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofRemainValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemainValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemainValue1.Text = "Sum ({tblMatrix.RemainValue}, {tblMatrix.ProjectNumber})"
        Me.SumofRemainValue1.Top = 0.028!
        Me.SumofRemainValue1.Width = 0.8800002!
        '
        'SumofOverQty1
        '
        Me.SumofOverQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverQty1.CanGrow = False
        Me.SumofOverQty1.DataField = "OverQty"
        Me.SumofOverQty1.Height = 0.15!
        Me.SumofOverQty1.Left = 9.654!
        Me.SumofOverQty1.Name = "SumofOverQty1"
        Me.SumofOverQty1.OutputFormat = resources.GetString("SumofOverQty1.OutputFormat")
        Me.SumofOverQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverQty1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverQty1.Text = "Sum ({tblMatrix.OverQty}, {tblMatrix.ProjectNumber})"
        Me.SumofOverQty1.Top = 0.028!
        Me.SumofOverQty1.Width = 0.6500007!
        '
        'SumofOverValue1
        '
        Me.SumofOverValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOverValue1.CanGrow = False
        Me.SumofOverValue1.DataField = "OverValue"
        Me.SumofOverValue1.Height = 0.15!
        Me.SumofOverValue1.Left = 10.354!
        Me.SumofOverValue1.Name = "SumofOverValue1"
        Me.SumofOverValue1.Style = "background-color: White; color: Black; font-size: 6.75pt; text-align: right; ddo-" &
    "char-set: 0"
        Me.SumofOverValue1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofOverValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOverValue1.Text = "Sum ({tblMatrix.OverValue}, {tblMatrix.ProjectNumber})"
        Me.SumofOverValue1.Top = 0.028!
        Me.SumofOverValue1.Width = 0.8800002!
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
        'DsProjSalesMatrix1
        '
        Me.DsProjSalesMatrix1.DataSetName = "dsProjSalesMatrix"
        Me.DsProjSalesMatrix1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arProjSalesMatrix
        '
        Me.MasterReport = False
        Me.DataMember = "tblMatrix"
        Me.DataSource = Me.DsProjSalesMatrix1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.asat})
        Me.PrintWidth = 11.35833!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-s" &
            "ize: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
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
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.DsProjSalesMatrix1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Control fields are assigned only in InitializeComponent, and the event handlers below read
    ''' and write them by these names. Renaming a field in the designer therefore also requires
    ''' renaming it in the handlers.
    ''' </summary>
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
    ''' <summary>
    ''' Hidden and zero height, so it prints nothing. Every grand-total box in Section4 still names
    ''' this section as its SummaryGroup, so those settings must change if it is removed or renamed.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    ''' Report footer, added last to Sections after the page footer. Its ten boxes are GrandTotal
    ''' summaries with a double bottom border, placed under the same Left positions as the detail
    ''' columns.
    ''' </summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Quantity totals such as this one get their OutputFormat from the resource file. Value totals
    ''' get no format in the designer and are set in ReportStart instead.
    ''' </summary>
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
    ''' <summary>
    ''' Page header printed on each page: company name, title, page count, the five column bands and
    ''' their Qty/Value labels. PrintWidth is 11.358 inches, which is landscape A4's 11.693 less two
    ''' 0.167-inch margins. The rightmost controls end at about 11.234, inside that width.
    ''' </summary>
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' Bound by DataField to "=param:CoName". Its Text holds only design-time wording, so the
    ''' printed name depends on the CoName parameter value.
    ''' </summary>
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Each band heading is 1.58 wide, so it spans one Qty and one Value column. For Quote, the
    ''' heading runs from 3.125 to 3.125 + 1.58 = 4.705. The Qty column is 3.125 to 3.775 and the
    ''' Value column is 3.825 to 3.825 + 0.88 = 4.705. Widening a column means widening its heading
    ''' too.
    ''' </summary>
    Private WithEvents Text20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text24 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Page footer holding the run time on the left and the ReportFooter parameter text on the
    ''' right.
    ''' </summary>
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    ''' <summary>
    ''' Right-aligned box from 7.401 to 7.401 + 3.833 = 11.234, which matches the right edge of the
    ''' Over value column, 10.354 + 0.88. What prints comes from "=param:ReportFooter", not from the
    ''' designer Text.
    ''' </summary>
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on ProjectNumber and keeps its single title line on one page with KeepTogether.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text19 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Holds the per-project subtotal boxes, with a solid top border that separates them from the
    ''' last detail row.
    ''' </summary>
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' SubTotal boxes use GroupHeaderSection1 as their SummaryGroup, so each project's sums restart
    ''' at zero when ProjectNumber changes.
    ''' </summary>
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
    ''' <summary>
    ''' "Page {PageNumber} of {PageCount}" needs the total page count, which is known only once
    ''' every page has been laid out.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Prints the run date and time in the page footer, at the left margin.
    ''' </summary>
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' These parameters are Friend so the calling code can set their values before running the
    ''' report. CoName1, Text16 and Text1 read CoName, asat and ReportFooter through "=param:"
    ''' DataField expressions.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' This parameter is read by the page header title. StartDate and FinishDate are declared, but
    ''' no control in this report reads them.
    ''' </summary>
    Friend WithEvents asat As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' This is the DataSource of the report. The caller fills its tblMatrix table, and all detail
    ''' rows and totals are computed from that table alone.
    ''' </summary>
    Friend WithEvents DsProjSalesMatrix1 As NorreLio.PalladiumEnterprise.dsProjSalesMatrix
    ''' <summary>
    ''' The column labels use the same Left and Width as the detail and total boxes beneath them.
    ''' Moving a data column means moving its label by the same amount.
    ''' </summary>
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

    ''' <summary>
    ''' Replaces the designer text on each group break, so editing Text19's template in the designer
    ''' has no effect at run time. Both fields are read from the first row of the new group.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Concatenates with "+" on field values. This gives a joined string only when both fields
        ' hold strings.
        Text19.Text = Fields("ProjectNumber").Value + " - " + Fields("ProjectName").Value
    End Sub

    ''' <summary>
    ''' Runs once before any section is formatted, so every value column, subtotal and grand total
    ''' gets the same format and the columns line up. Quantity totals keep the formats loaded from
    ''' resources in InitializeComponent.
    ''' </summary>
    Private Sub arProjSalesMatrix_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives decimals. Every other setting prints whole numbers, so
        ' 1234.5 shows as "1,235" rather than "1,234.50".
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            ' With this mask, 1234.567 prints as "1,234.57" and 0.5 as "0.50". The 0 before the
            ' point keeps a leading digit for values under 1.
            QuoteValue1.OutputFormat = "#,##0.00"
            SoValue1.OutputFormat = "#,##0.00"
            InvValue1.OutputFormat = "#,##0.00"
            RemainValue1.OutputFormat = "#,##0.00"
            OverValue1.OutputFormat = "#,##0.00"

            SumofQuoteValue1.OutputFormat = "#,##0.00"
            SumofSoValue1.OutputFormat = "#,##0.00"
            SumofInvValue1.OutputFormat = "#,##0.00"
            SumofRemainValue1.OutputFormat = "#,##0.00"
            SumofOverValue1.OutputFormat = "#,##0.00"

            SumofQuoteValue2.OutputFormat = "#,##0.00"
            SumofSoValue2.OutputFormat = "#,##0.00"
            SumofInvValue2.OutputFormat = "#,##0.00"
            SumofRemainValue2.OutputFormat = "#,##0.00"
            SumofOverValue2.OutputFormat = "#,##0.00"
        Else
            ' Formatting rounds only what is displayed. Subtotals and grand totals still add the
            ' unrounded values, so a column of rounded rows may not add up to the printed total.
            QuoteValue1.OutputFormat = "#,##0"
            SoValue1.OutputFormat = "#,##0"
            InvValue1.OutputFormat = "#,##0"
            RemainValue1.OutputFormat = "#,##0"
            OverValue1.OutputFormat = "#,##0"

            SumofQuoteValue1.OutputFormat = "#,##0"
            SumofSoValue1.OutputFormat = "#,##0"
            SumofInvValue1.OutputFormat = "#,##0"
            SumofRemainValue1.OutputFormat = "#,##0"
            SumofOverValue1.OutputFormat = "#,##0"

            SumofQuoteValue2.OutputFormat = "#,##0"
            SumofSoValue2.OutputFormat = "#,##0"
            SumofInvValue2.OutputFormat = "#,##0"
            SumofRemainValue2.OutputFormat = "#,##0"
            SumofOverValue2.OutputFormat = "#,##0"

        End If

    End Sub

    ''' <summary>
    ''' Sets each quantity to the fewest decimals, from 0 to 3, that reproduce the stored value
    ''' exactly. For example, 12 prints as 12, 2.5 as 2.5, and 1.2346 is cut to 1.235. Math.Round
    ''' uses banker's rounding by default, so an exact midpoint rounds to the even digit.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Quote
        If Math.Round(Fields("QuoteQty").Value, 0) = Fields("QuoteQty").Value Then
            ' Each rung rounds the raw field and compares it with itself, so the first rung that
            ' matches decides the shown decimals. 0.125 fails at 0, 1 and 2 places (0, 0.1, 0.12)
            ' and matches at 3. The detail quantity boxes get no OutputFormat, so only this
            ' rounding decides their decimals.
            QuoteQty1.Value = Math.Round(Fields("QuoteQty").Value, 0)
        ElseIf Math.Round(Fields("QuoteQty").Value, 1) = Fields("QuoteQty").Value Then
            QuoteQty1.Value = Math.Round(Fields("QuoteQty").Value, 1)
        ElseIf Math.Round(Fields("QuoteQty").Value, 2) = Fields("QuoteQty").Value Then
            QuoteQty1.Value = Math.Round(Fields("QuoteQty").Value, 2)
        Else
            ' This is the only rung whose printed number can differ from the stored value. For
            ' example, 0.0004 becomes 0, and 7.12345 becomes 7.123.
            QuoteQty1.Value = Math.Round(Fields("QuoteQty").Value, 3)
        End If

        ' S/O
        If Math.Round(Fields("SoQty").Value, 0) = Fields("SoQty").Value Then
            ' Same ladder as the quote column, run separately. One row can show 2 in this column
            ' and 2.5 in another.
            SoQty1.Value = Math.Round(Fields("SoQty").Value, 0)
        ElseIf Math.Round(Fields("SoQty").Value, 1) = Fields("SoQty").Value Then
            SoQty1.Value = Math.Round(Fields("SoQty").Value, 1)
        ElseIf Math.Round(Fields("SoQty").Value, 2) = Fields("SoQty").Value Then
            SoQty1.Value = Math.Round(Fields("SoQty").Value, 2)
        Else
            SoQty1.Value = Math.Round(Fields("SoQty").Value, 3)
        End If

        ' Invoiced
        If Math.Round(Fields("InvQty").Value, 0) = Fields("InvQty").Value Then
            ' Same ladder for invoiced quantities. Each column's decimals depend only on its own
            ' field.
            InvQty1.Value = Math.Round(Fields("InvQty").Value, 0)
        ElseIf Math.Round(Fields("InvQty").Value, 1) = Fields("InvQty").Value Then
            InvQty1.Value = Math.Round(Fields("InvQty").Value, 1)
        ElseIf Math.Round(Fields("InvQty").Value, 2) = Fields("InvQty").Value Then
            InvQty1.Value = Math.Round(Fields("InvQty").Value, 2)
        Else
            InvQty1.Value = Math.Round(Fields("InvQty").Value, 3)
        End If

        ' Remain
        If Math.Round(Fields("RemainQty").Value, 0) = Fields("RemainQty").Value Then
            ' Same ladder for remaining quantities.
            RemainQty1.Value = Math.Round(Fields("RemainQty").Value, 0)
        ElseIf Math.Round(Fields("RemainQty").Value, 1) = Fields("RemainQty").Value Then
            RemainQty1.Value = Math.Round(Fields("RemainQty").Value, 1)
        ElseIf Math.Round(Fields("RemainQty").Value, 2) = Fields("RemainQty").Value Then
            RemainQty1.Value = Math.Round(Fields("RemainQty").Value, 2)
        Else
            RemainQty1.Value = Math.Round(Fields("RemainQty").Value, 3)
        End If

        ' Overs
        If Math.Round(Fields("OverQty").Value, 0) = Fields("OverQty").Value Then
            ' Same ladder for over quantities. This is the last column rounded before the dash
            ' checks below.
            OverQty1.Value = Math.Round(Fields("OverQty").Value, 0)
        ElseIf Math.Round(Fields("OverQty").Value, 1) = Fields("OverQty").Value Then
            OverQty1.Value = Math.Round(Fields("OverQty").Value, 1)
        ElseIf Math.Round(Fields("OverQty").Value, 2) = Fields("OverQty").Value Then
            OverQty1.Value = Math.Round(Fields("OverQty").Value, 2)
        Else
            OverQty1.Value = Math.Round(Fields("OverQty").Value, 3)
        End If

        ' The dash checks must run after the rounding above. They test the rounded Value, so
        ' 0.0004 rounds to 0 and shows "-". If Value were assigned after Text, the dash would be
        ' replaced.
        If QuoteQty1.Value = 0 Then
            QuoteQty1.Text = "-"
        End If

        ' Value columns are not rounded here. Their display comes only from the OutputFormat set
        ' in ReportStart, while the test still uses the unformatted value. So 0.004 prints as
        ' "0.00" with two decimals, not "-".
        If QuoteValue1.Value = 0 Then
            QuoteValue1.Text = "-"
        End If

        ' Tests the value assigned above, so a sales-order quantity that rounded to 0 at three
        ' places also shows "-".
        If SoQty1.Value = 0 Then
            SoQty1.Text = "-"
        End If

        If SoValue1.Value = 0 Then
            SoValue1.Text = "-"
        End If

        If InvQty1.Value = 0 Then
            InvQty1.Text = "-"
        End If

        If InvValue1.Value = 0 Then
            InvValue1.Text = "-"
        End If

        If RemainQty1.Value = 0 Then
            RemainQty1.Text = "-"
        End If

        If RemainValue1.Value = 0 Then
            RemainValue1.Text = "-"
        End If

        If OverQty1.Value = 0 Then
            OverQty1.Text = "-"
        End If

        If OverValue1.Value = 0 Then
            OverValue1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Same zero-to-dash rule as the detail rows, applied to the per-project subtotals. These sum
    ''' within GroupHeaderSection1 and restart at each ProjectNumber.
    ''' </summary>
    Private Sub GroupFooterSection1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooterSection1.BeforePrint
        ' The test is on the summed value, not on the rows. A project with rows of 3 and -3 shows
        ' those two numbers but a "-" subtotal.
        If SumofQuoteQty1.Value = 0 Then
            SumofQuoteQty1.Text = "-"
        End If

        ' Applies to the unformatted sum, so a money subtotal of 0.004 keeps its formatted text
        ' rather than a dash.
        If SumofQuoteValue1.Value = 0 Then
            SumofQuoteValue1.Text = "-"
        End If

        If SumofSoQty1.Value = 0 Then
            SumofSoQty1.Text = "-"
        End If

        If SumofSoValue1.Value = 0 Then
            SumofSoValue1.Text = "-"
        End If

        If SumofInvQty1.Value = 0 Then
            SumofInvQty1.Text = "-"
        End If

        If SumofInvValue1.Value = 0 Then
            SumofInvValue1.Text = "-"
        End If

        If SumofRemainQty1.Value = 0 Then
            SumofRemainQty1.Text = "-"
        End If

        If SumofRemainValue1.Value = 0 Then
            SumofRemainValue1.Text = "-"
        End If

        If SumofOverQty1.Value = 0 Then
            SumofOverQty1.Text = "-"
        End If

        If SumofOverValue1.Value = 0 Then
            SumofOverValue1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Same zero-to-dash rule for the report footer's grand totals, which sum every row in the
    ''' report. A project whose lines cancel to zero shows "-" in its subtotal, but it still counts
    ''' toward these totals.
    ''' </summary>
    Private Sub Section4_BeforePrint(sender As Object, e As EventArgs) Handles Section4.BeforePrint
        ' Quantity totals here are formatted from resources and value totals from ReportStart. The
        ' dash replaces that formatted text only when the total is exactly 0.
        If SumofQuoteQty2.Value = 0 Then
            SumofQuoteQty2.Text = "-"
        End If

        If SumofQuoteValue2.Value = 0 Then
            SumofQuoteValue2.Text = "-"
        End If

        If SumofSoQty2.Value = 0 Then
            SumofSoQty2.Text = "-"
        End If

        If SumofSoValue2.Value = 0 Then
            SumofSoValue2.Text = "-"
        End If

        If SumofInvQty2.Value = 0 Then
            SumofInvQty2.Text = "-"
        End If

        If SumofInvValue2.Value = 0 Then
            SumofInvValue2.Text = "-"
        End If

        If SumofRemainQty2.Value = 0 Then
            SumofRemainQty2.Text = "-"
        End If

        If SumofRemainValue2.Value = 0 Then
            SumofRemainValue2.Text = "-"
        End If

        If SumofOverQty2.Value = 0 Then
            SumofOverQty2.Text = "-"
        End If

        ' The last check in the report. Every grand-total box gets the same test, so a column of
        ' all-zero rows ends in "-" rather than a formatted zero.
        If SumofOverValue2.Value = 0 Then
            SumofOverValue2.Text = "-"
        End If
    End Sub

End Class
End Namespace
