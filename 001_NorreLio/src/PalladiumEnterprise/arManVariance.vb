' Builds and runs a landscape A4 report of manufacturing variance per job, setting theoretical
' against actual quantities and amounts beside their variance for each component row.
' InitializeComponent lays out the page header, the job and cost-type group headers, the detail
' band, the type and job footers and the page footer, and binds them to the tblManVariance table
' with four string parameters. At run time the report-start handler sets number formats, and the
' type header shows or hides the quantity columns. The detail handler trims quantity decimals and
' prints zeros as dashes, and both footers put dashes in place of zero subtotals. The report
' engine computes every subtotal, and the handlers only change how values print.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report grouped by job (strJBDocID), then by cost type (intType) within each job. Group breaks
''' happen on value changes, so rows must arrive sorted by job and then by type, or a job or type
''' splits into repeated groups.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arManVariance
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' All sections, controls, parameters and the data binding come from InitializeComponent, so a
    ''' new instance is ready to take rows once this returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arManVariance))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblWorkCentre = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblNumber = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblDescription = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblLocation = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblClosedQty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblClosedAmount = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblManQty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblManAmount = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblVarianceQty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblVarianceAmount = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strWCDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManQtyClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManAmountClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManQtyVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManAmountVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strJBDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblType = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofdecManQtyClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmountClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManQtyVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmountVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsManVariance1 = New dsManVariance()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofdecManQtyClosed2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmountClosed2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManQty2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManQtyVar2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmount2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecManAmountVar2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkCentre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClosedQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblClosedAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblManQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblManAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVarianceQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVarianceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strWCDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManQtyClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManAmountClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManQtyVar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManAmountVar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQtyClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmountClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQtyVar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmountVar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsManVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQtyClosed2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmountClosed2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQty2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManQtyVar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecManAmountVar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo1, Me.CoName1, Me.Text12, Me.lblWorkCentre, Me.lblNumber, Me.lblDescription, Me.lblLocation, Me.lblClosedQty, Me.lblClosedAmount, Me.lblManQty, Me.lblManAmount, Me.lblVarianceQty, Me.lblVarianceAmount, Me.Label14, Me.Label13, Me.Label15})
        Me.PageHeader1.Height = 0.79125!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 9.4!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.06!
        Me.ReportInfo1.Width = 2.042!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.271!
        Me.CoName1.Left = 0.07!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14.25pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.06!
        Me.CoName1.Width = 5.354167!
        '
        'Text12
        '
        Me.Text12.DataField = "=""Manufacturing Variance Report  "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.07!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "color: Black; font-size: 8.25pt; text-align: left"
        Me.Text12.Text = "Manufacturing Variance Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text12.Top = 0.331!
        Me.Text12.Width = 5.354!
        '
        'lblWorkCentre
        '
        Me.lblWorkCentre.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblWorkCentre.Height = 0.15!
        Me.lblWorkCentre.HyperLink = Nothing
        Me.lblWorkCentre.Left = 0.424!
        Me.lblWorkCentre.Name = "lblWorkCentre"
        Me.lblWorkCentre.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblWorkCentre.Text = "Work Centre"
        Me.lblWorkCentre.Top = 0.591!
        Me.lblWorkCentre.Width = 1.05!
        '
        'lblNumber
        '
        Me.lblNumber.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblNumber.Height = 0.15!
        Me.lblNumber.HyperLink = Nothing
        Me.lblNumber.Left = 1.539!
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblNumber.Text = "Number"
        Me.lblNumber.Top = 0.591!
        Me.lblNumber.Width = 1.051!
        '
        'lblDescription
        '
        Me.lblDescription.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblDescription.Height = 0.15!
        Me.lblDescription.HyperLink = Nothing
        Me.lblDescription.Left = 2.652!
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblDescription.Text = "Description"
        Me.lblDescription.Top = 0.591!
        Me.lblDescription.Width = 2.119!
        '
        'lblLocation
        '
        Me.lblLocation.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblLocation.Height = 0.15!
        Me.lblLocation.HyperLink = Nothing
        Me.lblLocation.Left = 4.83!
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblLocation.Text = "Warehouse"
        Me.lblLocation.Top = 0.591!
        Me.lblLocation.Width = 0.8650002!
        '
        'lblClosedQty
        '
        Me.lblClosedQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblClosedQty.Height = 0.15!
        Me.lblClosedQty.HyperLink = Nothing
        Me.lblClosedQty.Left = 7.667!
        Me.lblClosedQty.Name = "lblClosedQty"
        Me.lblClosedQty.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblClosedQty.Text = "Quantity"
        Me.lblClosedQty.Top = 0.591!
        Me.lblClosedQty.Width = 0.8!
        '
        'lblClosedAmount
        '
        Me.lblClosedAmount.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblClosedAmount.Height = 0.15!
        Me.lblClosedAmount.HyperLink = Nothing
        Me.lblClosedAmount.Left = 8.531!
        Me.lblClosedAmount.Name = "lblClosedAmount"
        Me.lblClosedAmount.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblClosedAmount.Text = "Amount"
        Me.lblClosedAmount.Top = 0.591!
        Me.lblClosedAmount.Width = 1.0!
        '
        'lblManQty
        '
        Me.lblManQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblManQty.Height = 0.15!
        Me.lblManQty.HyperLink = Nothing
        Me.lblManQty.Left = 5.747!
        Me.lblManQty.Name = "lblManQty"
        Me.lblManQty.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblManQty.Text = "Quantity"
        Me.lblManQty.Top = 0.591!
        Me.lblManQty.Width = 0.8!
        '
        'lblManAmount
        '
        Me.lblManAmount.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblManAmount.Height = 0.15!
        Me.lblManAmount.HyperLink = Nothing
        Me.lblManAmount.Left = 6.604!
        Me.lblManAmount.Name = "lblManAmount"
        Me.lblManAmount.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblManAmount.Text = "Amount"
        Me.lblManAmount.Top = 0.591!
        Me.lblManAmount.Width = 1.0!
        '
        'lblVarianceQty
        '
        Me.lblVarianceQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblVarianceQty.Height = 0.15!
        Me.lblVarianceQty.HyperLink = Nothing
        Me.lblVarianceQty.Left = 9.587!
        Me.lblVarianceQty.Name = "lblVarianceQty"
        Me.lblVarianceQty.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblVarianceQty.Text = "Quantity" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblVarianceQty.Top = 0.591!
        Me.lblVarianceQty.Width = 0.8!
        '
        'lblVarianceAmount
        '
        Me.lblVarianceAmount.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lblVarianceAmount.Height = 0.15!
        Me.lblVarianceAmount.HyperLink = Nothing
        Me.lblVarianceAmount.Left = 10.442!
        Me.lblVarianceAmount.Name = "lblVarianceAmount"
        Me.lblVarianceAmount.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblVarianceAmount.Text = "Amount"
        Me.lblVarianceAmount.Top = 0.591!
        Me.lblVarianceAmount.Width = 1.0!
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 5.747!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label14.Text = "THEORETICAL"
        Me.Label14.Top = 0.441!
        Me.Label14.Width = 1.857!
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 7.667!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label13.Text = "ACTUAL"
        Me.Label13.Top = 0.441!
        Me.Label13.Width = 1.864!
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 9.587001!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label15.Text = "VARIANCE"
        Me.Label15.Top = 0.441!
        Me.Label15.Width = 1.855!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strWCDesc1, Me.strCompNumber1, Me.strCompDesc1, Me.strLocation1, Me.decManQtyClosed1, Me.decManAmountClosed1, Me.decManQty1, Me.decManAmount1, Me.decManQtyVar1, Me.decManAmountVar1})
        Me.Detail1.Height = 0.155!
        Me.Detail1.Name = "Detail1"
        '
        'strWCDesc1
        '
        Me.strWCDesc1.DataField = "strWCDesc"
        Me.strWCDesc1.Height = 0.15!
        Me.strWCDesc1.Left = 0.424!
        Me.strWCDesc1.MultiLine = False
        Me.strWCDesc1.Name = "strWCDesc1"
        Me.strWCDesc1.Style = "font-size: 6.75pt"
        Me.strWCDesc1.Text = "strWCDesc1"
        Me.strWCDesc1.Top = 0.0!
        Me.strWCDesc1.Width = 1.05!
        '
        'strCompNumber1
        '
        Me.strCompNumber1.DataField = "strCompNumber"
        Me.strCompNumber1.Height = 0.15!
        Me.strCompNumber1.Left = 1.539!
        Me.strCompNumber1.MultiLine = False
        Me.strCompNumber1.Name = "strCompNumber1"
        Me.strCompNumber1.Style = "font-size: 6.75pt"
        Me.strCompNumber1.Text = "strCompNumber1"
        Me.strCompNumber1.Top = 0.0!
        Me.strCompNumber1.Width = 1.051!
        '
        'strCompDesc1
        '
        Me.strCompDesc1.DataField = "strCompDesc"
        Me.strCompDesc1.Height = 0.15!
        Me.strCompDesc1.Left = 2.652!
        Me.strCompDesc1.MultiLine = False
        Me.strCompDesc1.Name = "strCompDesc1"
        Me.strCompDesc1.Style = "font-size: 6.75pt"
        Me.strCompDesc1.Text = "strCompDesc1"
        Me.strCompDesc1.Top = 0.0!
        Me.strCompDesc1.Width = 2.119!
        '
        'strLocation1
        '
        Me.strLocation1.DataField = "strLocation"
        Me.strLocation1.Height = 0.15!
        Me.strLocation1.Left = 4.83!
        Me.strLocation1.MultiLine = False
        Me.strLocation1.Name = "strLocation1"
        Me.strLocation1.Style = "font-size: 6.75pt"
        Me.strLocation1.Text = "strLocation1"
        Me.strLocation1.Top = 0.0!
        Me.strLocation1.Width = 0.8649998!
        '
        'decManQtyClosed1
        '
        Me.decManQtyClosed1.DataField = "decManQtyClosed"
        Me.decManQtyClosed1.Height = 0.15!
        Me.decManQtyClosed1.Left = 7.667!
        Me.decManQtyClosed1.MultiLine = False
        Me.decManQtyClosed1.Name = "decManQtyClosed1"
        Me.decManQtyClosed1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManQtyClosed1.Text = "decManQtyClosed1"
        Me.decManQtyClosed1.Top = 0.0!
        Me.decManQtyClosed1.Width = 0.7999997!
        '
        'decManAmountClosed1
        '
        Me.decManAmountClosed1.DataField = "decManAmountClosed"
        Me.decManAmountClosed1.Height = 0.15!
        Me.decManAmountClosed1.Left = 8.531!
        Me.decManAmountClosed1.MultiLine = False
        Me.decManAmountClosed1.Name = "decManAmountClosed1"
        Me.decManAmountClosed1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManAmountClosed1.Text = "decManAmountClosed1"
        Me.decManAmountClosed1.Top = 0.0!
        Me.decManAmountClosed1.Width = 1.0!
        '
        'decManQty1
        '
        Me.decManQty1.DataField = "decManQty"
        Me.decManQty1.Height = 0.15!
        Me.decManQty1.Left = 5.747!
        Me.decManQty1.MultiLine = False
        Me.decManQty1.Name = "decManQty1"
        Me.decManQty1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManQty1.Text = "decManQty1"
        Me.decManQty1.Top = 0.0!
        Me.decManQty1.Width = 0.8000002!
        '
        'decManAmount1
        '
        Me.decManAmount1.DataField = "decManAmount"
        Me.decManAmount1.Height = 0.15!
        Me.decManAmount1.Left = 6.604!
        Me.decManAmount1.MultiLine = False
        Me.decManAmount1.Name = "decManAmount1"
        Me.decManAmount1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManAmount1.Text = "decManAmount1"
        Me.decManAmount1.Top = 0.0!
        Me.decManAmount1.Width = 1.0!
        '
        'decManQtyVar1
        '
        Me.decManQtyVar1.DataField = "decManQtyVar"
        Me.decManQtyVar1.Height = 0.15!
        Me.decManQtyVar1.Left = 9.587001!
        Me.decManQtyVar1.MultiLine = False
        Me.decManQtyVar1.Name = "decManQtyVar1"
        Me.decManQtyVar1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManQtyVar1.Text = "decManQtyVar1"
        Me.decManQtyVar1.Top = 0.0!
        Me.decManQtyVar1.Width = 0.7999992!
        '
        'decManAmountVar1
        '
        Me.decManAmountVar1.DataField = "decManAmountVar"
        Me.decManAmountVar1.Height = 0.15!
        Me.decManAmountVar1.Left = 10.442!
        Me.decManAmountVar1.MultiLine = False
        Me.decManAmountVar1.Name = "decManAmountVar1"
        Me.decManAmountVar1.Style = "font-size: 6.75pt; text-align: right"
        Me.decManAmountVar1.Text = "decManAmountVar1"
        Me.decManAmountVar1.Top = 0.0!
        Me.decManAmountVar1.Width = 0.999999!
        '
        'strJBDocID1
        '
        Me.strJBDocID1.DataField = "strJBDocID"
        Me.strJBDocID1.Height = 0.15!
        Me.strJBDocID1.Left = 0.809!
        Me.strJBDocID1.MultiLine = False
        Me.strJBDocID1.Name = "strJBDocID1"
        Me.strJBDocID1.Style = "font-size: 6.75pt; font-weight: bold"
        Me.strJBDocID1.Text = "strJBDocID1"
        Me.strJBDocID1.Top = 0.0!
        Me.strJBDocID1.Width = 1.271!
        '
        'dteJournalDate1
        '
        Me.dteJournalDate1.DataField = "dteJournalDate"
        Me.dteJournalDate1.Height = 0.15!
        Me.dteJournalDate1.Left = 2.496!
        Me.dteJournalDate1.MultiLine = False
        Me.dteJournalDate1.Name = "dteJournalDate1"
        Me.dteJournalDate1.Style = "font-size: 6.75pt; font-weight: bold"
        Me.dteJournalDate1.Text = "dteJournalDate1"
        Me.dteJournalDate1.Top = 0.0!
        Me.dteJournalDate1.Width = 0.698!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.PageFooter1.Height = 0.323!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.2!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.07!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.06!
        Me.Text14.Width = 4.372334!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.07!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.06!
        Me.ReportInfo2.Width = 2.864!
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.strJBDocID1, Me.Label2, Me.dteJournalDate1})
        Me.GroupHeader1.DataField = "strJBDocID"
        Me.GroupHeader1.Height = 0.155!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPage
        '
        'Label1
        '
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.07000017!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 6.75pt; font-weight: bold; text-decoration: underline"
        Me.Label1.Text = "JOB NUMBER:"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 0.7389998!
        '
        'Label2
        '
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.132!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 6.75pt; font-weight: bold; text-decoration: underline"
        Me.Label2.Text = "DATE:"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 0.3639998!
        '
        'lblType
        '
        Me.lblType.Height = 0.15!
        Me.lblType.HyperLink = Nothing
        Me.lblType.Left = 0.268!
        Me.lblType.Name = "lblType"
        Me.lblType.Style = "font-size: 6.75pt; font-weight: bold; text-decoration: underline; ddo-char-set: 0"
        Me.lblType.Text = "TYPE"
        Me.lblType.Top = 0.0!
        Me.lblType.Width = 1.177!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecManQtyClosed1, Me.SumofdecManAmountClosed1, Me.SumofdecManQty1, Me.SumofdecManQtyVar1, Me.SumofdecManAmount1, Me.SumofdecManAmountVar1})
        Me.GroupFooter1.Height = 0.28!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'SumofdecManQtyClosed1
        '
        Me.SumofdecManQtyClosed1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManQtyClosed1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQtyClosed1.CanGrow = False
        Me.SumofdecManQtyClosed1.DataField = "decManQtyClosed"
        Me.SumofdecManQtyClosed1.Height = 0.1595801!
        Me.SumofdecManQtyClosed1.Left = 7.667!
        Me.SumofdecManQtyClosed1.Name = "SumofdecManQtyClosed1"
        Me.SumofdecManQtyClosed1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQtyClosed1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManQtyClosed1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQtyClosed1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQtyClosed1.Text = "Sum ({tblManVariance.decManQtyClosed})"
        Me.SumofdecManQtyClosed1.Top = 0.05199999!
        Me.SumofdecManQtyClosed1.Width = 0.7999997!
        '
        'SumofdecManAmountClosed1
        '
        Me.SumofdecManAmountClosed1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManAmountClosed1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmountClosed1.CanGrow = False
        Me.SumofdecManAmountClosed1.DataField = "decManAmountClosed"
        Me.SumofdecManAmountClosed1.Height = 0.1595801!
        Me.SumofdecManAmountClosed1.Left = 8.531!
        Me.SumofdecManAmountClosed1.Name = "SumofdecManAmountClosed1"
        Me.SumofdecManAmountClosed1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmountClosed1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManAmountClosed1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmountClosed1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmountClosed1.Text = "Sum ({tblManVariance.decManAmountClosed})"
        Me.SumofdecManAmountClosed1.Top = 0.05199999!
        Me.SumofdecManAmountClosed1.Width = 1.0!
        '
        'SumofdecManQty1
        '
        Me.SumofdecManQty1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQty1.CanGrow = False
        Me.SumofdecManQty1.DataField = "decManQty"
        Me.SumofdecManQty1.Height = 0.1595801!
        Me.SumofdecManQty1.Left = 5.747!
        Me.SumofdecManQty1.Name = "SumofdecManQty1"
        Me.SumofdecManQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQty1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManQty1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQty1.Text = "Sum ({tblManVariance.decManQty})"
        Me.SumofdecManQty1.Top = 0.052!
        Me.SumofdecManQty1.Width = 0.8000002!
        '
        'SumofdecManQtyVar1
        '
        Me.SumofdecManQtyVar1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManQtyVar1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQtyVar1.CanGrow = False
        Me.SumofdecManQtyVar1.DataField = "decManQtyVar"
        Me.SumofdecManQtyVar1.Height = 0.1595801!
        Me.SumofdecManQtyVar1.Left = 9.587001!
        Me.SumofdecManQtyVar1.Name = "SumofdecManQtyVar1"
        Me.SumofdecManQtyVar1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQtyVar1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManQtyVar1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQtyVar1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQtyVar1.Text = "Sum ({tblManVariance.decManQtyVar})"
        Me.SumofdecManQtyVar1.Top = 0.05199999!
        Me.SumofdecManQtyVar1.Width = 0.7999992!
        '
        'SumofdecManAmount1
        '
        Me.SumofdecManAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmount1.CanGrow = False
        Me.SumofdecManAmount1.DataField = "decManAmount"
        Me.SumofdecManAmount1.Height = 0.1595801!
        Me.SumofdecManAmount1.Left = 6.604!
        Me.SumofdecManAmount1.Name = "SumofdecManAmount1"
        Me.SumofdecManAmount1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmount1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmount1.Text = "Sum ({tblManVariance.decManAmount})"
        Me.SumofdecManAmount1.Top = 0.05200003!
        Me.SumofdecManAmount1.Width = 1.0!
        '
        'SumofdecManAmountVar1
        '
        Me.SumofdecManAmountVar1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecManAmountVar1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmountVar1.CanGrow = False
        Me.SumofdecManAmountVar1.DataField = "decManAmountVar"
        Me.SumofdecManAmountVar1.Height = 0.1595801!
        Me.SumofdecManAmountVar1.Left = 10.442!
        Me.SumofdecManAmountVar1.Name = "SumofdecManAmountVar1"
        Me.SumofdecManAmountVar1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmountVar1.SummaryGroup = "GroupHeader1"
        Me.SumofdecManAmountVar1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmountVar1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmountVar1.Text = "Sum ({tblManVariance.decManAmountVar})"
        Me.SumofdecManAmountVar1.Top = 0.05200002!
        Me.SumofdecManAmountVar1.Width = 0.999999!
        '
        'DsManVariance1
        '
        Me.DsManVariance1.DataSetName = "dsManVariance"
        Me.DsManVariance1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.lblType})
        Me.GroupHeader2.DataField = "intType"
        Me.GroupHeader2.Height = 0.155!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecManQtyClosed2, Me.SumofdecManAmountClosed2, Me.SumofdecManQty2, Me.SumofdecManQtyVar2, Me.SumofdecManAmount2, Me.SumofdecManAmountVar2})
        Me.GroupFooter2.Height = 0.1979167!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'SumofdecManQtyClosed2
        '
        Me.SumofdecManQtyClosed2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQtyClosed2.CanGrow = False
        Me.SumofdecManQtyClosed2.DataField = "decManQtyClosed"
        Me.SumofdecManQtyClosed2.Height = 0.1595801!
        Me.SumofdecManQtyClosed2.Left = 7.667!
        Me.SumofdecManQtyClosed2.Name = "SumofdecManQtyClosed2"
        Me.SumofdecManQtyClosed2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQtyClosed2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManQtyClosed2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQtyClosed2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQtyClosed2.Text = "Sum ({tblManVariance.decManQtyClosed})"
        Me.SumofdecManQtyClosed2.Top = 0.0!
        Me.SumofdecManQtyClosed2.Width = 0.8!
        '
        'SumofdecManAmountClosed2
        '
        Me.SumofdecManAmountClosed2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmountClosed2.CanGrow = False
        Me.SumofdecManAmountClosed2.DataField = "decManAmountClosed"
        Me.SumofdecManAmountClosed2.Height = 0.1595801!
        Me.SumofdecManAmountClosed2.Left = 8.531!
        Me.SumofdecManAmountClosed2.Name = "SumofdecManAmountClosed2"
        Me.SumofdecManAmountClosed2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmountClosed2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManAmountClosed2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmountClosed2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmountClosed2.Text = "Sum ({tblManVariance.decManAmountClosed})"
        Me.SumofdecManAmountClosed2.Top = 0.0!
        Me.SumofdecManAmountClosed2.Width = 1.0!
        '
        'SumofdecManQty2
        '
        Me.SumofdecManQty2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQty2.CanGrow = False
        Me.SumofdecManQty2.DataField = "decManQty"
        Me.SumofdecManQty2.Height = 0.1595801!
        Me.SumofdecManQty2.Left = 5.747001!
        Me.SumofdecManQty2.Name = "SumofdecManQty2"
        Me.SumofdecManQty2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQty2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManQty2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQty2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQty2.Text = "Sum ({tblManVariance.decManQty})"
        Me.SumofdecManQty2.Top = 0.0!
        Me.SumofdecManQty2.Width = 0.8!
        '
        'SumofdecManQtyVar2
        '
        Me.SumofdecManQtyVar2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManQtyVar2.CanGrow = False
        Me.SumofdecManQtyVar2.DataField = "decManQtyVar"
        Me.SumofdecManQtyVar2.Height = 0.1595801!
        Me.SumofdecManQtyVar2.Left = 9.587!
        Me.SumofdecManQtyVar2.Name = "SumofdecManQtyVar2"
        Me.SumofdecManQtyVar2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManQtyVar2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManQtyVar2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManQtyVar2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManQtyVar2.Text = "Sum ({tblManVariance.decManQtyVar})"
        Me.SumofdecManQtyVar2.Top = 0.0!
        Me.SumofdecManQtyVar2.Width = 0.7999993!
        '
        'SumofdecManAmount2
        '
        Me.SumofdecManAmount2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmount2.CanGrow = False
        Me.SumofdecManAmount2.DataField = "decManAmount"
        Me.SumofdecManAmount2.Height = 0.1595801!
        Me.SumofdecManAmount2.Left = 6.604001!
        Me.SumofdecManAmount2.Name = "SumofdecManAmount2"
        Me.SumofdecManAmount2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmount2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManAmount2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmount2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmount2.Text = "Sum ({tblManVariance.decManAmount})"
        Me.SumofdecManAmount2.Top = 0.0!
        Me.SumofdecManAmount2.Width = 1.000001!
        '
        'SumofdecManAmountVar2
        '
        Me.SumofdecManAmountVar2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecManAmountVar2.CanGrow = False
        Me.SumofdecManAmountVar2.DataField = "decManAmountVar"
        Me.SumofdecManAmountVar2.Height = 0.1595801!
        Me.SumofdecManAmountVar2.Left = 10.442!
        Me.SumofdecManAmountVar2.Name = "SumofdecManAmountVar2"
        Me.SumofdecManAmountVar2.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex" &
    "t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: now" &
    "rap"
        Me.SumofdecManAmountVar2.SummaryGroup = "GroupHeader2"
        Me.SumofdecManAmountVar2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofdecManAmountVar2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecManAmountVar2.Text = "Sum ({tblManVariance.decManAmountVar})"
        Me.SumofdecManAmountVar2.Top = 0.0!
        Me.SumofdecManAmountVar2.Width = 0.9999993!
        '
        'arManProdVariance
        '
        Me.MasterReport = False
        Me.DataMember = "tblManVariance"
        Me.DataSource = Me.DsManVariance1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.08!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 11.491!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fon" &
            "t-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkCentre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClosedQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblClosedAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblManQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblManAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVarianceQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVarianceAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strWCDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManQtyClosed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManAmountClosed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManQtyVar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManAmountVar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQtyClosed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmountClosed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQtyVar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmountVar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsManVariance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQtyClosed2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmountClosed2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQty2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManQtyVar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecManAmountVar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' The report binds to the tblManVariance table of this instance, which starts empty. Rows must
    ''' be loaded into it before the report runs.
    ''' </summary>
    Friend WithEvents DsManVariance1 As dsManVariance
    ''' <summary>
    ''' Prints in the page header as the company name. The parameter is not prompted for and
    ''' defaults to an empty string.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Prints in the page footer. The parameter is not prompted for and defaults to an empty
    ''' string.
    ''' </summary>
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Start and finish are string parameters joined into the header text as given. Whatever date
    ''' format the caller supplies is printed unchanged.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Bound to the expression =param:CoName, so its design-time Text is a placeholder and what
    ''' prints comes from the parameter.
    ''' </summary>
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Its DataField expression joins a fixed title with the StartDate and FinishDate parameters,
    ''' so the header needs both of them set to read properly.
    ''' </summary>
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents lblWorkCentre As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblNumber As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblDescription As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblLocation As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblClosedQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblClosedAmount As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblManQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblManAmount As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblVarianceQty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblVarianceAmount As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on strJBDocID and repeats on each page, so a job that runs over a page break shows
    ''' its job number and date again at the top of the next page.
    ''' </summary>
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents lblType As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Its six sums each use SummaryGroup GroupHeader1 with group running, so they restart at every
    ''' new job and add up all of that job's rows across every cost type.
    ''' </summary>
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents strJBDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Only one journal date prints per job, in the job header, because the detail band holds no
    ''' date control.
    ''' </summary>
    Friend WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strWCDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strCompNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strCompDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Sits under the ACTUAL heading by position, while decManQty1 and decManAmount1 sit under
    ''' THEORETICAL. The order in the detail control list does not decide where a column prints.
    ''' </summary>
    Friend WithEvents decManQtyClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmountClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManQtyVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmountVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Each Sumof control ending in 1 totals its DataField over the current job, and each ending in
    ''' 2 totals it over the current cost type. For example, inventory rows of 3 and 2 give a type
    ''' subtotal of 5, and this adds into the job total together with the other types.
    ''' </summary>
    Private WithEvents SumofdecManQtyClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQtyVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on intType. Unlike the job header, it sets no repeat style, so the type label is not
    ''' reprinted when a type runs onto a new page.
    ''' </summary>
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Added to Sections before GroupFooter1, so each type subtotal prints before the job total
    ''' that contains it.
    ''' </summary>
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' The THEORETICAL, ACTUAL and VARIANCE headings are aligned to span their Quantity and Amount
    ''' column pairs. Moving a data column means moving its heading too.
    ''' </summary>
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofdecManQtyClosed2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountClosed2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQtyVar2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmount2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountVar2 As GrapeCity.ActiveReports.SectionReportModel.TextBox

    ''' <summary>
    ''' ReportStart fires before any section is formatted, so these formats are already in place for
    ''' the first detail row and for every subtotal.
    ''' </summary>
    Private Sub arManProdVariance_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Detail quantities show up to four decimal places, matching the rounding in Detail1_Format,
        ' while subtotal quantities use none. Amounts use two at every level. All use thousands
        ' separators.
        Me.decManQtyClosed1.OutputFormat = "#,##0.####"
        ' Amounts always show two decimals, so 1234.5 prints as 1,234.50.
        Me.decManAmountClosed1.OutputFormat = "#,##0.00"
        Me.decManQty1.OutputFormat = "#,##0.####"
        Me.decManAmount1.OutputFormat = "#,##0.00"
        Me.decManQtyVar1.OutputFormat = "#,##0.####"
        Me.decManAmountVar1.OutputFormat = "#,##0.00"

        ' Subtotal quantities round to whole numbers on output. Detail rows of 2.5 and 1.25 print
        ' as they are, but their subtotal of 3.75 prints as 4.
        Me.SumofdecManQtyClosed1.OutputFormat = "#,##0"
        Me.SumofdecManAmountClosed1.OutputFormat = "#,##0.00"
        Me.SumofdecManQty1.OutputFormat = "#,##0"
        Me.SumofdecManAmount1.OutputFormat = "#,##0.00"
        Me.SumofdecManQtyVar1.OutputFormat = "#,##0"
        Me.SumofdecManAmountVar1.OutputFormat = "#,##0.00"

        Me.SumofdecManQtyClosed2.OutputFormat = "#,##0"
        Me.SumofdecManAmountClosed2.OutputFormat = "#,##0.00"
        Me.SumofdecManQty2.OutputFormat = "#,##0"
        Me.SumofdecManAmount2.OutputFormat = "#,##0.00"
        Me.SumofdecManQtyVar2.OutputFormat = "#,##0"
        Me.SumofdecManAmountVar2.OutputFormat = "#,##0.00"

    End Sub

    ''' <summary>
    ''' Fires once per cost-type group, before that group's detail rows are formatted.
    ''' </summary>
    Private Sub GroupHeader2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeader2.Format

        ' Visibility set here carries over to every detail row and type subtotal until the next
        ' type header. Each case therefore sets all six controls. An intType outside 0 to 3 keeps
        ' the previous label and visibility.
        Select Case Me.Fields("intType").Value

            ' Only inventory rows show quantity columns. For labour, machinery and recovery costs,
            ' the amount columns alone are printed.
            Case 0 : lblType.Value = "INVENTORY"
                ' Inventory must turn these back on, because an earlier labour, machinery or
                ' recovery group in the same run may have left them hidden.
                Me.decManQtyClosed1.Visible = True
                Me.decManQty1.Visible = True
                Me.decManQtyVar1.Visible = True
                Me.SumofdecManQtyClosed2.Visible = True
                Me.SumofdecManQty2.Visible = True
                Me.SumofdecManQtyVar2.Visible = True
            ' The hidden detail quantities still feed the type and job sums, because each summary
            ' control totals its own DataField from the data, whatever the detail controls show.
            Case 1 : lblType.Value = "LABOUR"
                Me.decManQtyClosed1.Visible = False
                Me.decManQty1.Visible = False
                Me.decManQtyVar1.Visible = False
                Me.SumofdecManQtyClosed2.Visible = False
                Me.SumofdecManQty2.Visible = False
                Me.SumofdecManQtyVar2.Visible = False
            Case 2 : lblType.Value = "MACHINERY"
                Me.decManQtyClosed1.Visible = False
                Me.decManQty1.Visible = False
                Me.decManQtyVar1.Visible = False
                Me.SumofdecManQtyClosed2.Visible = False
                Me.SumofdecManQty2.Visible = False
                Me.SumofdecManQtyVar2.Visible = False
            Case 3 : lblType.Value = "RECOVERY COSTS"
                Me.decManQtyClosed1.Visible = False
                Me.decManQty1.Visible = False
                Me.decManQtyVar1.Visible = False
                Me.SumofdecManQtyClosed2.Visible = False
                Me.SumofdecManQty2.Visible = False
                Me.SumofdecManQtyVar2.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Fires for every detail row. Values written here override the bound field for that row only.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail1.Format

        ' Rounds each quantity to the fewest decimals, from 0 to 4, that still equal the stored
        ' value, and falls back to 4. For example, 12 stays 12, 2.5 becomes 2.5 (the whole-number
        ' rounding gives 2, which does not match), and 1.23456 becomes 1.2346.
        If Math.Round(Me.Fields("decManQtyClosed").Value, 0) = Me.Fields("decManQtyClosed").Value Then
            ' Assigning Value replaces the bound value for this row, and the OutputFormat set in
            ' ReportStart still applies, so 1234 prints as 1,234.
            Me.decManQtyClosed1.Value = Math.Round(Me.Fields("decManQtyClosed").Value, 0)
        Else
            If Math.Round(Me.Fields("decManQtyClosed").Value, 1) = Me.Fields("decManQtyClosed").Value Then
                Me.decManQtyClosed1.Value = Math.Round(Me.Fields("decManQtyClosed").Value, 1)
            Else
                If Math.Round(Me.Fields("decManQtyClosed").Value, 2) = Me.Fields("decManQtyClosed").Value Then
                    Me.decManQtyClosed1.Value = Math.Round(Me.Fields("decManQtyClosed").Value, 2)
                Else
                    If Math.Round(Me.Fields("decManQtyClosed").Value, 3) = Me.Fields("decManQtyClosed").Value Then
                        Me.decManQtyClosed1.Value = Math.Round(Me.Fields("decManQtyClosed").Value, 3)
                    Else
                        Me.decManQtyClosed1.Value = Math.Round(Me.Fields("decManQtyClosed").Value, 4)
                    End If
                End If
            End If
        End If

        ' The same ladder is used for the theoretical quantity, which prints under the THEORETICAL
        ' heading.
        If Math.Round(Me.Fields("decManQty").Value, 0) = Me.Fields("decManQty").Value Then
            Me.decManQty1.Value = Math.Round(Me.Fields("decManQty").Value, 0)
        Else
            If Math.Round(Me.Fields("decManQty").Value, 1) = Me.Fields("decManQty").Value Then
                Me.decManQty1.Value = Math.Round(Me.Fields("decManQty").Value, 1)
            Else
                If Math.Round(Me.Fields("decManQty").Value, 2) = Me.Fields("decManQty").Value Then
                    Me.decManQty1.Value = Math.Round(Me.Fields("decManQty").Value, 2)
                Else
                    If Math.Round(Me.Fields("decManQty").Value, 3) = Me.Fields("decManQty").Value Then
                        Me.decManQty1.Value = Math.Round(Me.Fields("decManQty").Value, 3)
                    Else
                        Me.decManQty1.Value = Math.Round(Me.Fields("decManQty").Value, 4)
                    End If
                End If
            End If
        End If

        ' Negative variances take the same path. For example, -0.5 does not match at zero places,
        ' because Math.Round rounds midpoints to even and gives 0, but it matches at one place and
        ' prints as -0.5.
        If Math.Round(Me.Fields("decManQtyVar").Value, 0) = Me.Fields("decManQtyVar").Value Then
            Me.decManQtyVar1.Value = Math.Round(Me.Fields("decManQtyVar").Value, 0)
        Else
            If Math.Round(Me.Fields("decManQtyVar").Value, 1) = Me.Fields("decManQtyVar").Value Then
                Me.decManQtyVar1.Value = Math.Round(Me.Fields("decManQtyVar").Value, 1)
            Else
                If Math.Round(Me.Fields("decManQtyVar").Value, 2) = Me.Fields("decManQtyVar").Value Then
                    Me.decManQtyVar1.Value = Math.Round(Me.Fields("decManQtyVar").Value, 2)
                Else
                    If Math.Round(Me.Fields("decManQtyVar").Value, 3) = Me.Fields("decManQtyVar").Value Then
                        Me.decManQtyVar1.Value = Math.Round(Me.Fields("decManQtyVar").Value, 3)
                    Else
                        Me.decManQtyVar1.Value = Math.Round(Me.Fields("decManQtyVar").Value, 4)
                    End If
                End If
            End If
        End If

        ' These zero tests run after the rounding above. A quantity of 0.00004 only matches at
        ' none of the first four steps, rounds to 0 at 4 places and prints as a dash. Amounts are
        ' not rounded here, so only an exact zero amount gets a dash.
        If Me.decManQtyClosed1.Value = 0 Then
            Me.decManQtyClosed1.Text = "-"
        End If
        ' This handler never assigns Value to the amount controls, so they keep the bound field.
        ' An amount of 0.001 is not zero, so it prints through the two-decimal format as 0.00
        ' instead of a dash.
        If Me.decManAmountClosed1.Value = 0 Then
            Me.decManAmountClosed1.Text = "-"
        End If
        If Me.decManQty1.Value = 0 Then
            Me.decManQty1.Text = "-"
        End If
        If Me.decManAmount1.Value = 0 Then
            Me.decManAmount1.Text = "-"
        End If
        ' A row whose theoretical and actual quantities agree has a stored variance of 0 and
        ' prints a dash here.
        If Me.decManQtyVar1.Value = 0 Then
            Me.decManQtyVar1.Text = "-"
        End If
        If Me.decManAmountVar1.Value = 0 Then
            Me.decManAmountVar1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Job totals are tested after summing, so a job whose variances net to zero prints a dash. For
    ''' example, +5 and -5 sum to 0. Quantity totals here are never hidden and add up quantity rows
    ''' of every type, not only inventory.
    ''' </summary>
    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format

        ' This runs after the engine has summed the whole job, and it tests the unformatted total.
        ' A quantity total of 0.3 is not zero, so it keeps its value and the whole-number format
        ' prints it as 0 instead of a dash.
        If Me.SumofdecManQtyClosed1.Value = 0 Then
            Me.SumofdecManQtyClosed1.Text = "-"
        End If
        If Me.SumofdecManAmountClosed1.Value = 0 Then
            Me.SumofdecManAmountClosed1.Text = "-"
        End If
        If Me.SumofdecManQty1.Value = 0 Then
            Me.SumofdecManQty1.Text = "-"
        End If
        If Me.SumofdecManAmount1.Value = 0 Then
            Me.SumofdecManAmount1.Text = "-"
        End If
        ' Variance totals add up each row's stored variance field, and are not worked out from the
        ' theoretical and actual totals beside them.
        If Me.SumofdecManQtyVar1.Value = 0 Then
            Me.SumofdecManQtyVar1.Text = "-"
        End If
        If Me.SumofdecManAmountVar1.Value = 0 Then
            Me.SumofdecManAmountVar1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Type subtotal quantities are already hidden for non-inventory types by the type header. A
    ''' dash is still written to them when zero.
    ''' </summary>
    Private Sub GroupFooter2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooter2.Format

        ' Fires once per cost type, with sums that restart at each intType break. When this type
        ' is the job's last one, it prints just before the job footer.
        If Me.SumofdecManQtyClosed2.Value = 0 Then
            Me.SumofdecManQtyClosed2.Text = "-"
        End If
        If Me.SumofdecManAmountClosed2.Value = 0 Then
            Me.SumofdecManAmountClosed2.Text = "-"
        End If
        If Me.SumofdecManQty2.Value = 0 Then
            Me.SumofdecManQty2.Text = "-"
        End If
        If Me.SumofdecManAmount2.Value = 0 Then
            Me.SumofdecManAmount2.Text = "-"
        End If
        If Me.SumofdecManQtyVar2.Value = 0 Then
            Me.SumofdecManQtyVar2.Text = "-"
        End If
        If Me.SumofdecManAmountVar2.Value = 0 Then
            Me.SumofdecManAmountVar2.Text = "-"
        End If

    End Sub
End Class
End Namespace
