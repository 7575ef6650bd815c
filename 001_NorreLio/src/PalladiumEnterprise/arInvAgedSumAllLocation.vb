' Lays out an inventory aged summary with three parts: a page header with company name, title and
' period headings taken from parameters; one detail row per tblInvAged record with part number,
' description, total quantity and amount, and five quantity/amount period pairs; and a report
' footer of amount grand totals. The engine raises ReportStart once, which sets every amount
' format from the DecimalPlaces parameter. It then raises the detail Format event for each row,
' which picks each quantity's decimals and shows a dash for zero period values. Controls and
' parameters exist only after the constructor's InitializeComponent call, and rows are read from
' the report's own DsInvAgedSum1 instance.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Landscape A4 summary over the tblInvAged table of dsInvAgedSum. The hidden report header
''' Section1 is the summary group for the grand totals in the report footer. Those totals cover the
''' amounts only, not the quantities.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arInvAgedSumAllLocation
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Every control, parameter and the data set are created inside InitializeComponent, so until
    ''' it returns all those fields are Nothing and no parameter value can be set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only forwards to the base report; no field of this class is released here directly.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvAgedSumAllLocation))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.AmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.QtyTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Qty11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Amount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Qty21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Amount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Qty31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Amount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Qty41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Amount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Qty51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Amount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.SumofAmountTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofAmount11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofAmount21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofAmount31 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofAmount41 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofAmount51 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Period2Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Period3Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Period4Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.Period5Name1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.DsInvAgedSum1 = New NorreLio.PalladiumEnterprise.dsInvAgedSum()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.Period2Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.Period3Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.Period4Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportTitle = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.Period5Name = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.QtyTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Qty11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Amount11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Qty21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Amount21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Qty31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Amount31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Qty41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Amount41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Qty51, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Amount51, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Period2Name1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Period3Name1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Period4Name1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Period5Name1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsInvAgedSum1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Section3
		'
		Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.AmountTotal1, Me.QtyTotal1, Me.Qty11, Me.Amount11, Me.Qty21, Me.Amount21, Me.Qty31, Me.Amount31, Me.Qty41, Me.Amount41, Me.Qty51, Me.Amount51})
		Me.Section3.Height = 0.132!
		Me.Section3.KeepTogether = true
		Me.Section3.Name = "Section3"
		'
		'PartNumber1
		'
		Me.PartNumber1.DataField = "PartNumber"
		Me.PartNumber1.Height = 0.13!
		Me.PartNumber1.Left = 0.083!
		Me.PartNumber1.Name = "PartNumber1"
		Me.PartNumber1.Style = "color: Black; font-size: 7pt; text-align: left"
		Me.PartNumber1.Text = "PartNumber"
		Me.PartNumber1.Top = 0.0006944445!
		Me.PartNumber1.Width = 0.9900001!
		'
		'Description1
		'
		Me.Description1.DataField = "Description"
		Me.Description1.Height = 0.13!
		Me.Description1.Left = 1.125!
		Me.Description1.Name = "Description1"
		Me.Description1.Style = "color: Black; font-size: 7pt; text-align: left"
		Me.Description1.Text = "Description"
		Me.Description1.Top = 0.0006945041!
		Me.Description1.Width = 1.209!
		'
		'AmountTotal1
		'
		Me.AmountTotal1.CanGrow = false
		Me.AmountTotal1.DataField = "AmountTotal"
		Me.AmountTotal1.Height = 0.13!
		Me.AmountTotal1.Left = 2.907333!
		Me.AmountTotal1.Name = "AmountTotal1"
		Me.AmountTotal1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.AmountTotal1.Text = "AmountTotal"
		Me.AmountTotal1.Top = 0.0006945041!
		Me.AmountTotal1.Width = 0.9!
		'
		'QtyTotal1
		'
		Me.QtyTotal1.CanGrow = false
		Me.QtyTotal1.DataField = "QtyTotal"
		Me.QtyTotal1.Height = 0.13!
		Me.QtyTotal1.Left = 2.39!
		Me.QtyTotal1.Name = "QtyTotal1"
		Me.QtyTotal1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.QtyTotal1.Text = "QtyTotal"
		Me.QtyTotal1.Top = 5.960464E-08!
		Me.QtyTotal1.Width = 0.487!
		'
		'Qty11
		'
		Me.Qty11.CanGrow = false
		Me.Qty11.DataField = "Qty1"
		Me.Qty11.Height = 0.13!
		Me.Qty11.Left = 3.854!
		Me.Qty11.Name = "Qty11"
		Me.Qty11.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Qty11.Text = "Qty1"
		Me.Qty11.Top = 5.960464E-08!
		Me.Qty11.Width = 0.487!
		'
		'Amount11
		'
		Me.Amount11.CanGrow = false
		Me.Amount11.DataField = "Amount1"
		Me.Amount11.Height = 0.13!
		Me.Amount11.Left = 4.371333!
		Me.Amount11.Name = "Amount11"
		Me.Amount11.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Amount11.Text = "Amount1"
		Me.Amount11.Top = 0.0006945041!
		Me.Amount11.Width = 0.9!
		'
		'Qty21
		'
		Me.Qty21.CanGrow = false
		Me.Qty21.DataField = "Qty2"
		Me.Qty21.Height = 0.13!
		Me.Qty21.Left = 5.332!
		Me.Qty21.Name = "Qty21"
		Me.Qty21.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Qty21.Text = "Qty2"
		Me.Qty21.Top = 0!
		Me.Qty21.Width = 0.487!
		'
		'Amount21
		'
		Me.Amount21.CanGrow = false
		Me.Amount21.DataField = "Amount2"
		Me.Amount21.Height = 0.13!
		Me.Amount21.Left = 5.849333!
		Me.Amount21.Name = "Amount21"
		Me.Amount21.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Amount21.Text = "Amount2"
		Me.Amount21.Top = 0.0006944445!
		Me.Amount21.Width = 0.9!
		'
		'Qty31
		'
		Me.Qty31.CanGrow = false
		Me.Qty31.DataField = "Qty3"
		Me.Qty31.Height = 0.13!
		Me.Qty31.Left = 6.812!
		Me.Qty31.Name = "Qty31"
		Me.Qty31.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Qty31.Text = "Qty3"
		Me.Qty31.Top = 0.001000047!
		Me.Qty31.Width = 0.487!
		'
		'Amount31
		'
		Me.Amount31.CanGrow = false
		Me.Amount31.DataField = "Amount3"
		Me.Amount31.Height = 0.13!
		Me.Amount31.Left = 7.329333!
		Me.Amount31.Name = "Amount31"
		Me.Amount31.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Amount31.Text = "Amount3"
		Me.Amount31.Top = 0.001694491!
		Me.Amount31.Width = 0.9!
		'
		'Qty41
		'
		Me.Qty41.CanGrow = false
		Me.Qty41.DataField = "Qty4"
		Me.Qty41.Height = 0.13!
		Me.Qty41.Left = 8.281!
		Me.Qty41.Name = "Qty41"
		Me.Qty41.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Qty41.Text = "Qty4"
		Me.Qty41.Top = 0!
		Me.Qty41.Width = 0.487!
		'
		'Amount41
		'
		Me.Amount41.CanGrow = false
		Me.Amount41.DataField = "Amount4"
		Me.Amount41.Height = 0.13!
		Me.Amount41.Left = 8.798333!
		Me.Amount41.Name = "Amount41"
		Me.Amount41.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Amount41.Text = "Amount4"
		Me.Amount41.Top = 0!
		Me.Amount41.Width = 0.9!
		'
		'Qty51
		'
		Me.Qty51.CanGrow = false
		Me.Qty51.DataField = "Qty5"
		Me.Qty51.Height = 0.13!
		Me.Qty51.Left = 9.75!
		Me.Qty51.Name = "Qty51"
		Me.Qty51.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Qty51.Text = "Qty5"
		Me.Qty51.Top = 0!
		Me.Qty51.Width = 0.487!
		'
		'Amount51
		'
		Me.Amount51.CanGrow = false
		Me.Amount51.DataField = "Amount5"
		Me.Amount51.Height = 0.13!
		Me.Amount51.Left = 10.26733!
		Me.Amount51.Name = "Amount51"
		Me.Amount51.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.Amount51.Text = "Amount5"
		Me.Amount51.Top = 0!
		Me.Amount51.Width = 0.9!
		'
		'Section1
		'
		Me.Section1.Height = 0.1527778!
		Me.Section1.Name = "Section1"
		Me.Section1.Visible = false
		'
		'Section4
		'
		Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofAmountTotal1, Me.SumofAmount11, Me.SumofAmount21, Me.SumofAmount31, Me.SumofAmount41, Me.SumofAmount51})
		Me.Section4.Height = 0.325!
		Me.Section4.KeepTogether = true
		Me.Section4.Name = "Section4"
		'
		'Text1
		'
		Me.Text1.Height = 0.15!
		Me.Text1.HyperLink = Nothing
		Me.Text1.Left = 0.083!
		Me.Text1.Name = "Text1"
		Me.Text1.Style = "color: Black; font-size: 7pt; text-align: left"
		Me.Text1.Text = "Total Amount:"
		Me.Text1.Top = 0.07152778!
		Me.Text1.Width = 0.9900001!
		'
		'SumofAmountTotal1
		'
		Me.SumofAmountTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmountTotal1.CanGrow = false
		Me.SumofAmountTotal1.DataField = "AmountTotal"
		Me.SumofAmountTotal1.Height = 0.15!
		Me.SumofAmountTotal1.Left = 2.907!
		Me.SumofAmountTotal1.Name = "SumofAmountTotal1"
		Me.SumofAmountTotal1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmountTotal1.SummaryGroup = "Section1"
		Me.SumofAmountTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmountTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmountTotal1.Text = "Sum ({tblInvAged.AmountTotal})"
		Me.SumofAmountTotal1.Top = 0.07152784!
		Me.SumofAmountTotal1.Width = 0.9003329!
		'
		'SumofAmount11
		'
		Me.SumofAmount11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmount11.CanGrow = false
		Me.SumofAmount11.DataField = "Amount1"
		Me.SumofAmount11.Height = 0.15!
		Me.SumofAmount11.Left = 4.371!
		Me.SumofAmount11.Name = "SumofAmount11"
		Me.SumofAmount11.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmount11.SummaryGroup = "Section1"
		Me.SumofAmount11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmount11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmount11.Text = "Sum ({tblInvAged.Amount1})"
		Me.SumofAmount11.Top = 0.07152784!
		Me.SumofAmount11.Width = 0.9003329!
		'
		'SumofAmount21
		'
		Me.SumofAmount21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmount21.CanGrow = false
		Me.SumofAmount21.DataField = "Amount2"
		Me.SumofAmount21.Height = 0.15!
		Me.SumofAmount21.Left = 5.849!
		Me.SumofAmount21.Name = "SumofAmount21"
		Me.SumofAmount21.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmount21.SummaryGroup = "Section1"
		Me.SumofAmount21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmount21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmount21.Text = "Sum ({tblInvAged.Amount2})"
		Me.SumofAmount21.Top = 0.07152778!
		Me.SumofAmount21.Width = 0.9003325!
		'
		'SumofAmount31
		'
		Me.SumofAmount31.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmount31.CanGrow = false
		Me.SumofAmount31.DataField = "Amount3"
		Me.SumofAmount31.Height = 0.15!
		Me.SumofAmount31.Left = 7.329!
		Me.SumofAmount31.Name = "SumofAmount31"
		Me.SumofAmount31.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmount31.SummaryGroup = "Section1"
		Me.SumofAmount31.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmount31.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmount31.Text = "Sum ({tblInvAged.Amount3})"
		Me.SumofAmount31.Top = 0.07252783!
		Me.SumofAmount31.Width = 0.9003325!
		'
		'SumofAmount41
		'
		Me.SumofAmount41.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmount41.CanGrow = false
		Me.SumofAmount41.DataField = "Amount4"
		Me.SumofAmount41.Height = 0.15!
		Me.SumofAmount41.Left = 8.798!
		Me.SumofAmount41.Name = "SumofAmount41"
		Me.SumofAmount41.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmount41.SummaryGroup = "Section1"
		Me.SumofAmount41.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmount41.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmount41.Text = "Sum ({tblInvAged.Amount4})"
		Me.SumofAmount41.Top = 0.07083333!
		Me.SumofAmount41.Width = 0.9003325!
		'
		'SumofAmount51
		'
		Me.SumofAmount51.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
		Me.SumofAmount51.CanGrow = false
		Me.SumofAmount51.DataField = "Amount5"
		Me.SumofAmount51.Height = 0.15!
		Me.SumofAmount51.Left = 10.267!
		Me.SumofAmount51.Name = "SumofAmount51"
		Me.SumofAmount51.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
	"ode: nowrap"
		Me.SumofAmount51.SummaryGroup = "Section1"
		Me.SumofAmount51.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofAmount51.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofAmount51.Text = "Sum ({tblInvAged.Amount5})"
		Me.SumofAmount51.Top = 0.07083333!
		Me.SumofAmount51.Width = 0.9003325!
		'
		'Section2
		'
		Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.Period2Name1, Me.Period3Name1, Me.Period4Name1, Me.Text15, Me.Text16, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Period5Name1})
		Me.Section2.Height = 0.8090278!
		Me.Section2.Name = "Section2"
		'
		'CoName1
		'
		Me.CoName1.CanGrow = false
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.2566111!
		Me.CoName1.Left = 0.08333334!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
		Me.CoName1.Text = "Company Name"
		Me.CoName1.Top = 0.07638889!
		Me.CoName1.Width = 11.08367!
		'
		'Text13
		'
		Me.Text13.DataField = "=param:ReportTitle"
		Me.Text13.Height = 0.1534722!
		Me.Text13.HyperLink = Nothing
		Me.Text13.Left = 0.08333334!
		Me.Text13.Name = "Text13"
		Me.Text13.Style = "color: Black; font-size: 8pt; text-align: left"
		Me.Text13.Text = "Report Title"
		Me.Text13.Top = 0.3333333!
		Me.Text13.Width = 11.08367!
		'
		'Period2Name1
		'
		Me.Period2Name1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Period2Name1.CanGrow = false
		Me.Period2Name1.DataField = "=param:Period2Name"
		Me.Period2Name1.Height = 0.15!
		Me.Period2Name1.Left = 5.332!
		Me.Period2Name1.Name = "Period2Name1"
		Me.Period2Name1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Period2Name1.Text = "'= rpt.mpPeriod2Name"
		Me.Period2Name1.Top = 0.611!
		Me.Period2Name1.Width = 1.417333!
		'
		'Period3Name1
		'
		Me.Period3Name1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Period3Name1.CanGrow = false
		Me.Period3Name1.DataField = "=param:Period3Name"
		Me.Period3Name1.Height = 0.15!
		Me.Period3Name1.Left = 6.812!
		Me.Period3Name1.Name = "Period3Name1"
		Me.Period3Name1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Period3Name1.Text = "'= rpt.mpPeriod3Name"
		Me.Period3Name1.Top = 0.611!
		Me.Period3Name1.Width = 1.417333!
		'
		'Period4Name1
		'
		Me.Period4Name1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Period4Name1.CanGrow = false
		Me.Period4Name1.DataField = "=param:Period4Name"
		Me.Period4Name1.Height = 0.15!
		Me.Period4Name1.Left = 8.281!
		Me.Period4Name1.Name = "Period4Name1"
		Me.Period4Name1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Period4Name1.Text = "'= rpt.mpPeriod4Name"
		Me.Period4Name1.Top = 0.612!
		Me.Period4Name1.Width = 1.417333!
		'
		'Text15
		'
		Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Text15.Height = 0.15!
		Me.Text15.HyperLink = Nothing
		Me.Text15.Left = 3.854!
		Me.Text15.Name = "Text15"
		Me.Text15.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Text15.Text = "Current"
		Me.Text15.Top = 0.611!
		Me.Text15.Width = 1.417333!
		'
		'Text16
		'
		Me.Text16.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Text16.Height = 0.15!
		Me.Text16.HyperLink = Nothing
		Me.Text16.Left = 2.39!
		Me.Text16.Name = "Text16"
		Me.Text16.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Text16.Text = "Total"
		Me.Text16.Top = 0.611!
		Me.Text16.Width = 1.417333!
		'
		'ReportInfo1
		'
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 0.08300018!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "text-align: right"
		Me.ReportInfo1.Top = 0.07600001!
		Me.ReportInfo1.Width = 11.08433!
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.083!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 7pt"
		Me.Label1.Text = "Number"
		Me.Label1.Top = 0.612!
		Me.Label1.Width = 0.9900001!
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 1.125!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 7pt"
		Me.Label2.Text = "Description"
		Me.Label2.Top = 0.612!
		Me.Label2.Width = 1.209!
		'
		'Period5Name1
		'
		Me.Period5Name1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Period5Name1.CanGrow = false
		Me.Period5Name1.DataField = "=param:Period5Name"
		Me.Period5Name1.Height = 0.15!
		Me.Period5Name1.Left = 9.75!
		Me.Period5Name1.Name = "Period5Name1"
		Me.Period5Name1.Style = "color: Black; font-size: 7pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
	"de: nowrap"
		Me.Period5Name1.Text = "'= rpt.mpPeriod5Name"
		Me.Period5Name1.Top = 0.611!
		Me.Period5Name1.Width = 1.417333!
		'
		'Section5
		'
		Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
		Me.Section5.Height = 0.29375!
		Me.Section5.Name = "Section5"
		'
		'Text14
		'
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.1534722!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 0.08300018!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text14.Text = "Powered by Contoso Ltd® - ©2015 (www.contoso.example)" & Global.Microsoft.VisualBasic.ChrW(10)
		Me.Text14.Top = 0.07986111!
		Me.Text14.Width = 11.084!
		'
		'ReportInfo2
		'
		Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.083!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = ""
		Me.ReportInfo2.Top = 0.08000001!
		Me.ReportInfo2.Width = 11.084!
		'
		'DsInvAgedSum1
		'
		Me.DsInvAgedSum1.DataSetName = "dsInvAgedSum"
		Me.DsInvAgedSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
		'Period2Name
		'
		Me.Period2Name.DefaultValue = ""
		Me.Period2Name.Key = "Period2Name"
		Me.Period2Name.Prompt = Nothing
		Me.Period2Name.PromptUser = false
		Me.Period2Name.QueryCreated = false
		Me.Period2Name.Tag = Nothing
		Me.Period2Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'Period3Name
		'
		Me.Period3Name.DefaultValue = ""
		Me.Period3Name.Key = "Period3Name"
		Me.Period3Name.Prompt = Nothing
		Me.Period3Name.PromptUser = false
		Me.Period3Name.QueryCreated = false
		Me.Period3Name.Tag = Nothing
		Me.Period3Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'Period4Name
		'
		Me.Period4Name.DefaultValue = ""
		Me.Period4Name.Key = "Period4Name"
		Me.Period4Name.Prompt = Nothing
		Me.Period4Name.PromptUser = false
		Me.Period4Name.QueryCreated = false
		Me.Period4Name.Tag = Nothing
		Me.Period4Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'ReportTitle
		'
		Me.ReportTitle.DefaultValue = ""
		Me.ReportTitle.Key = "ReportTitle"
		Me.ReportTitle.Prompt = Nothing
		Me.ReportTitle.PromptUser = false
		Me.ReportTitle.QueryCreated = false
		Me.ReportTitle.Tag = Nothing
		Me.ReportTitle.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'DecimalPlaces
		'
		Me.DecimalPlaces.DefaultValue = "0"
		Me.DecimalPlaces.Key = "DecimalPlaces"
		Me.DecimalPlaces.Prompt = Nothing
		Me.DecimalPlaces.PromptUser = false
		Me.DecimalPlaces.QueryCreated = false
		Me.DecimalPlaces.Tag = Nothing
		Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
		'Period5Name
		'
		Me.Period5Name.DefaultValue = ""
		Me.Period5Name.Key = "Period5Name"
		Me.Period5Name.Prompt = Nothing
		Me.Period5Name.PromptUser = false
		Me.Period5Name.QueryCreated = false
		Me.Period5Name.Tag = Nothing
		Me.Period5Name.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		'
		'arInvAgedSumAllLocation
		'
		Me.MasterReport = false
		Me.DataMember = "tblInvAged"
		Me.DataSource = Me.DsInvAgedSum1
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Margins.Bottom = 0.1666667!
		Me.PageSettings.Margins.Left = 0.1666667!
		Me.PageSettings.Margins.Right = 0.1666667!
		Me.PageSettings.Margins.Top = 0.1666667!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Period2Name, Me.Period3Name, Me.Period4Name, Me.ReportTitle, Me.DecimalPlaces, Me.ReportFooter, Me.Period5Name})
		Me.PrintWidth = 11.36111!
		Me.Sections.Add(Me.Section1)
		Me.Sections.Add(Me.Section2)
		Me.Sections.Add(Me.Section3)
		Me.Sections.Add(Me.Section5)
		Me.Sections.Add(Me.Section4)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; " &
            "color: Black; text-align: left; vertical-align: top; font-size: 8pt; ddo-char-se" &
            "t: 186", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
		CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.AmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.QtyTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Qty11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Amount11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Qty21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Amount21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Qty31, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Amount31, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Qty41, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Amount41, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Qty51, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Amount51, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmountTotal1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmount11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmount21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmount31, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmount41, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofAmount51, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Period2Name1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Period3Name1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Period4Name1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Period5Name1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsInvAgedSum1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on Section3_Format can bind to its Format event;
    ''' without it that handler would not compile.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Each footer sum reads the same DataField as its detail column and totals the raw field
    ''' values of the rows, not the text those rows show.
    ''' </summary>
    Private WithEvents SumofAmountTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount31 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount41 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Period2Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period3Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Period4Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Serves as the report's DataSource with DataMember tblInvAged; being Friend lets code in the
    ''' same assembly fill it before the report runs, and an empty table gives no detail rows.
    ''' </summary>
    Friend WithEvents DsInvAgedSum1 As dsInvAgedSum
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
	''' <summary>
	''' Each parameter Key must match the name after "=param:" in a header or footer DataField, or
	''' that binding is lost. No parameter exists for the first period; its heading is the fixed
	''' label "Current".
	''' </summary>
	Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents Period2Name As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents Period3Name As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents Period4Name As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents ReportTitle As GrapeCity.ActiveReports.SectionReportModel.Parameter
	''' <summary>
	''' The only parameter that no control binds to; ReportStart reads it to choose between
	''' whole-number and two-decimal amounts.
	''' </summary>
	Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Period5Name1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Amount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmount51 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Friend WithEvents Period5Name As GrapeCity.ActiveReports.SectionReportModel.Parameter

    ''' <summary>
    ''' Runs once per detail row. Each quantity gets the fewest decimals, from 0 to 3, that show its
    ''' value exactly. For example, 12 shows as "12", 12.5 as "12.5" and 1234.25 as "1,234.25".
    ''' Anything finer is cut to three places, so 0.1234 shows as "0.123".
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Each test compares a late-bound field value with itself rounded, so the field must hold
        ' a number; a DBNull value cannot be converted for Math.Round. Math.Round rounds halves to
        ' even here, which does not change the outcome: for 7.25, rounding to one place gives 7.2,
        ' which is unequal, and rounding to two places gives 7.25, which is equal, so the format
        ' becomes "#,##0.00".
        If Math.Round(Me.Fields("QtyTotal").Value, 0) = Me.Fields("QtyTotal").Value Then
            Me.QtyTotal1.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("QtyTotal").Value, 1) = Me.Fields("QtyTotal").Value Then
                Me.QtyTotal1.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("QtyTotal").Value, 2) = Me.Fields("QtyTotal").Value Then
                    Me.QtyTotal1.OutputFormat = "#,##0.00"
                Else
                    ' The three-place format rounds rather than truncates, so 0.1237 prints
                    ' "0.124".
                    Me.QtyTotal1.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        ' Assigning the value again makes the control build its text with the format just chosen,
        ' so this must come after the format choice.
        Me.QtyTotal1.Value = Me.QtyTotal1.Value

        ' Same four-step test as for QtyTotal, now for the first period; the field read is Qty1
        ' while the format goes on Qty11, the control bound to it, so each field name and control
        ' must stay paired.
        If Math.Round(Me.Fields("Qty1").Value, 0) = Me.Fields("Qty1").Value Then
            Me.Qty11.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("Qty1").Value, 1) = Me.Fields("Qty1").Value Then
                Me.Qty11.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("Qty1").Value, 2) = Me.Fields("Qty1").Value Then
                    Me.Qty11.OutputFormat = "#,##0.00"
                Else
                    Me.Qty11.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        ' The zero check further down reads this re-assigned value, so it has to be set before
        ' that check runs.
        Me.Qty11.Value = Me.Qty11.Value

        If Math.Round(Me.Fields("Qty2").Value, 0) = Me.Fields("Qty2").Value Then
            Me.Qty21.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("Qty2").Value, 1) = Me.Fields("Qty2").Value Then
                Me.Qty21.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("Qty2").Value, 2) = Me.Fields("Qty2").Value Then
                    Me.Qty21.OutputFormat = "#,##0.00"
                Else
                    Me.Qty21.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        Me.Qty21.Value = Me.Qty21.Value

        If Math.Round(Me.Fields("Qty3").Value, 0) = Me.Fields("Qty3").Value Then
            Me.Qty31.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("Qty3").Value, 1) = Me.Fields("Qty3").Value Then
                Me.Qty31.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("Qty3").Value, 2) = Me.Fields("Qty3").Value Then
                    Me.Qty31.OutputFormat = "#,##0.00"
                Else
                    Me.Qty31.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        Me.Qty31.Value = Me.Qty31.Value

        If Math.Round(Me.Fields("Qty4").Value, 0) = Me.Fields("Qty4").Value Then
            Me.Qty41.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("Qty4").Value, 1) = Me.Fields("Qty4").Value Then
                Me.Qty41.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("Qty4").Value, 2) = Me.Fields("Qty4").Value Then
                    Me.Qty41.OutputFormat = "#,##0.00"
                Else
                    Me.Qty41.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        Me.Qty41.Value = Me.Qty41.Value

        ' The last period repeats the same block; adding a period column would need its own copy
        ' of this block and of its dash check below.
        If Math.Round(Me.Fields("Qty5").Value, 0) = Me.Fields("Qty5").Value Then
            Me.Qty51.OutputFormat = "#,##0"
        Else
            If Math.Round(Me.Fields("Qty5").Value, 1) = Me.Fields("Qty5").Value Then
                Me.Qty51.OutputFormat = "#,##0.0"
            Else
                If Math.Round(Me.Fields("Qty5").Value, 2) = Me.Fields("Qty5").Value Then
                    Me.Qty51.OutputFormat = "#,##0.00"
                Else
                    Me.Qty51.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        Me.Qty51.Value = Me.Qty51.Value

        ' The dashes must come after all the re-assignments above. Assigning a value rewrites the
        ' text and would drop the dash. Only the period columns get a dash; the total quantity and
        ' total amount still print 0.
        If Me.Qty11.Value = 0 Then
            ' Only an exact zero gets the dash; a quantity such as 0.0001 is not zero, so it keeps
            ' its number and prints "0.000".
            Me.Qty11.Text = "-"
        End If

        If Me.Qty21.Value = 0 Then
            Me.Qty21.Text = "-"
        End If

        If Me.Qty31.Value = 0 Then
            Me.Qty31.Text = "-"
        End If

        If Me.Qty41.Value = 0 Then
            Me.Qty41.Text = "-"
        End If

        If Me.Qty51.Value = 0 Then
            Me.Qty51.Text = "-"
        End If


        ' Amount columns keep the format set in ReportStart. The test is on the exact value, not
        ' the shown text. So 0.004 with two decimals prints "0.00", not a dash.
        If Me.Amount11.Value = 0 Then
            ' Footer sums ignore the dash because they total field values, so a column whose rows
            ' all show dashes still prints a footer total of 0 or 0.00.
            Me.Amount11.Text = "-"
        End If

        If Me.Amount21.Value = 0 Then
            Me.Amount21.Text = "-"
        End If

        If Me.Amount31.Value = 0 Then
            Me.Amount31.Text = "-"
        End If

        If Me.Amount41.Value = 0 Then
            Me.Amount41.Text = "-"
        End If

        If Me.Amount51.Value = 0 Then
            Me.Amount51.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Runs once before any row is read, so the amount formats hold for the whole run. Detail and
    ''' footer controls get the same format so the totals match the rows.
    ''' </summary>
    Private Sub arInvAgedSumAllLocation_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' DecimalPlaces is a string parameter with default "0", compared here with a number. Only
        ' a zero value drops the cents. Any other value, such as "1" or "4", still gives exactly
        ' two decimals.
        If DecimalPlaces.Value = 0 Then
            ' Whole-number formats round rather than drop the fraction, so 1234.5 prints "1,235".
            Me.AmountTotal1.OutputFormat = "#,##0"
            Me.Amount11.OutputFormat = "#,##0"
            Me.Amount21.OutputFormat = "#,##0"
            Me.Amount31.OutputFormat = "#,##0"
            Me.Amount41.OutputFormat = "#,##0"
            Me.Amount51.OutputFormat = "#,##0"

            ' Footer totals get the same format but are built from unrounded values. Two rows of
            ' 0.4 each print "0", yet their total of 0.8 prints "1".
            Me.SumofAmountTotal1.OutputFormat = "#,##0"
            Me.SumofAmount11.OutputFormat = "#,##0"
            Me.SumofAmount21.OutputFormat = "#,##0"
            Me.SumofAmount31.OutputFormat = "#,##0"
            Me.SumofAmount41.OutputFormat = "#,##0"
            Me.SumofAmount51.OutputFormat = "#,##0"
        Else
            ' Exactly two decimals whatever non-zero number the parameter holds, so 1234.5 prints
            ' "1,234.50" in both the rows and the footer.
            Me.AmountTotal1.OutputFormat = "#,##0.00"
            Me.Amount11.OutputFormat = "#,##0.00"
            Me.Amount21.OutputFormat = "#,##0.00"
            Me.Amount31.OutputFormat = "#,##0.00"
            Me.Amount41.OutputFormat = "#,##0.00"
            Me.Amount51.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal1.OutputFormat = "#,##0.00"
            Me.SumofAmount11.OutputFormat = "#,##0.00"
            Me.SumofAmount21.OutputFormat = "#,##0.00"
            Me.SumofAmount31.OutputFormat = "#,##0.00"
            Me.SumofAmount41.OutputFormat = "#,##0.00"
            Me.SumofAmount51.OutputFormat = "#,##0.00"
        End If
    End Sub
End Class
End Namespace
