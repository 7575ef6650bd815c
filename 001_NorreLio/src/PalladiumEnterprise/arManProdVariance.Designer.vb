Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arManProdVariance
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arManProdVariance))
		Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
		Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
		Me.strJBDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.dteJournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.strWCDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.strPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.strPartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.strLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManQtyClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManAmountClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManQtyVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.decManAmountVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
		Me.DsManProdVariance1 = New NorreLio.PalladiumEnterprise.dsManProdVariance()
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
		Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
		Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
		Me.SumofdecManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofdecManAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofdecManQtyClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofdecManAmountClosed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofdecManQtyVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		Me.SumofdecManAmountVar1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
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
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strWCDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strPartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManQtyClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManAmountClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManQtyVar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.decManAmountVar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsManProdVariance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManQtyClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManAmountClosed1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManQtyVar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofdecManAmountVar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo1, Me.CoName1, Me.Text12, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15})
		Me.PageHeader1.Height = 0.7604166!
		Me.PageHeader1.Name = "PageHeader1"
		Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
		Me.ReportInfo1.Height = 0.2!
		Me.ReportInfo1.Left = 9.4!
		Me.ReportInfo1.Name = "ReportInfo1"
		Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
		Me.ReportInfo1.Top = 0.06!
		Me.ReportInfo1.Width = 2.042!
		Me.CoName1.CanGrow = false
		Me.CoName1.DataField = "=param:CoName"
		Me.CoName1.Height = 0.271!
		Me.CoName1.Left = 0.07!
		Me.CoName1.Name = "CoName1"
		Me.CoName1.Style = "color: Black; font-size: 14.25pt; font-weight: bold; text-align: left"
		Me.CoName1.Text = "'= rpt.mpCoName"
		Me.CoName1.Top = 0.06!
		Me.CoName1.Width = 5.354167!
		Me.Text12.DataField = "=""Production Variance Report  "" + param:StartDate + "" to "" + param:FinishDate"
		Me.Text12.Height = 0.1534722!
		Me.Text12.HyperLink = Nothing
		Me.Text12.Left = 0.07!
		Me.Text12.Name = "Text12"
		Me.Text12.Style = "color: Black; font-size: 8.25pt; text-align: left"
		Me.Text12.Text = "Production Variance Report "+Global.Microsoft.VisualBasic.ChrW(10)+"{?StartDate}"+Global.Microsoft.VisualBasic.ChrW(10)+" to "+Global.Microsoft.VisualBasic.ChrW(10)+"{?FinishDate}"
		Me.Text12.Top = 0.331!
		Me.Text12.Width = 5.354!
		Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label1.Height = 0.15!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 0.07!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label1.Text = "Job Number"
		Me.Label1.Top = 0.5470001!
		Me.Label1.Width = 0.7189999!
		Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label2.Height = 0.15!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 0.8509998!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label2.Text = "Date"
		Me.Label2.Top = 0.5470001!
		Me.Label2.Width = 0.6980002!
		Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label3.Height = 0.15!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 1.59!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label3.Text = "Work Centre"
		Me.Label3.Top = 0.5470001!
		Me.Label3.Width = 1.156!
		Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label4.Height = 0.15!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 2.819!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label4.Text = "Part Number"
		Me.Label4.Top = 0.5470001!
		Me.Label4.Width = 0.9269999!
		Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label5.Height = 0.15!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 3.809!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label5.Text = "Part Description"
		Me.Label5.Top = 0.5470001!
		Me.Label5.Width = 1.678!
		Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label6.Height = 0.15!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 5.542!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 6.75pt; font-weight: bold; ddo-char-set: 0"
		Me.Label6.Text = "Warehouse"
		Me.Label6.Top = 0.5470001!
		Me.Label6.Width = 0.8020002!
		Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label7.Height = 0.15!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 8.105!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label7.Text = "Quantity"
		Me.Label7.Top = 0.5470001!
		Me.Label7.Width = 0.6780001!
		Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label8.Height = 0.15!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 8.844001!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label8.Text = "Amount"
		Me.Label8.Top = 0.5470001!
		Me.Label8.Width = 0.896!
		Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label9.Height = 0.15!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 6.406!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label9.Text = "Quantity"
		Me.Label9.Top = 0.5470001!
		Me.Label9.Width = 0.6779996!
		Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label10.Height = 0.15!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 7.157001!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label10.Text = "Amount"
		Me.Label10.Top = 0.5470001!
		Me.Label10.Width = 0.896001!
		Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label11.Height = 0.15!
		Me.Label11.HyperLink = Nothing
		Me.Label11.Left = 9.806002!
		Me.Label11.Name = "Label11"
		Me.Label11.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label11.Text = "Quantity"
		Me.Label11.Top = 0.5470001!
		Me.Label11.Width = 0.6779996!
		Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label12.Height = 0.15!
		Me.Label12.HyperLink = Nothing
		Me.Label12.Left = 10.546!
		Me.Label12.Name = "Label12"
		Me.Label12.Style = "font-size: 6.75pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label12.Text = "Amount"
		Me.Label12.Top = 0.5470001!
		Me.Label12.Width = 0.896!
		Me.Label13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label13.Height = 0.15!
		Me.Label13.HyperLink = Nothing
		Me.Label13.Left = 8.105!
		Me.Label13.Name = "Label13"
		Me.Label13.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label13.Text = "ACTUAL"
		Me.Label13.Top = 0.397!
		Me.Label13.Width = 1.635!
		Me.Label14.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label14.Height = 0.15!
		Me.Label14.HyperLink = Nothing
		Me.Label14.Left = 6.406!
		Me.Label14.Name = "Label14"
		Me.Label14.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label14.Text = "THEORETICAL"
		Me.Label14.Top = 0.397!
		Me.Label14.Width = 1.647!
		Me.Label15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.Label15.Height = 0.15!
		Me.Label15.HyperLink = Nothing
		Me.Label15.Left = 9.807!
		Me.Label15.Name = "Label15"
		Me.Label15.Style = "font-size: 6.75pt; font-weight: bold; text-align: center; ddo-char-set: 0"
		Me.Label15.Text = "VARIANCE"
		Me.Label15.Top = 0.397!
		Me.Label15.Width = 1.635!
		Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strJBDocID1, Me.dteJournalDate1, Me.strWCDesc1, Me.strPartNumber1, Me.strPartDesc1, Me.strLocation1, Me.decManQtyClosed1, Me.decManAmountClosed1, Me.decManQty1, Me.decManAmount1, Me.decManQtyVar1, Me.decManAmountVar1})
		Me.Detail1.Height = 0.155!
		Me.Detail1.Name = "Detail1"
		Me.strJBDocID1.DataField = "strJBDocID"
		Me.strJBDocID1.Height = 0.15!
		Me.strJBDocID1.Left = 0.07!
		Me.strJBDocID1.MultiLine = false
		Me.strJBDocID1.Name = "strJBDocID1"
		Me.strJBDocID1.Style = "font-size: 6.75pt"
		Me.strJBDocID1.Text = "strJBDocID1"
		Me.strJBDocID1.Top = 0.0!
		Me.strJBDocID1.Width = 0.719!
		Me.dteJournalDate1.DataField = "dteJournalDate"
		Me.dteJournalDate1.Height = 0.15!
		Me.dteJournalDate1.Left = 0.851!
		Me.dteJournalDate1.MultiLine = false
		Me.dteJournalDate1.Name = "dteJournalDate1"
		Me.dteJournalDate1.Style = "font-size: 6.75pt"
		Me.dteJournalDate1.Text = "dteJournalDate1"
		Me.dteJournalDate1.Top = 0.0!
		Me.dteJournalDate1.Width = 0.698!
		Me.strWCDesc1.DataField = "strWCDesc"
		Me.strWCDesc1.Height = 0.15!
		Me.strWCDesc1.Left = 1.589999!
		Me.strWCDesc1.MultiLine = false
		Me.strWCDesc1.Name = "strWCDesc1"
		Me.strWCDesc1.Style = "font-size: 6.75pt"
		Me.strWCDesc1.Text = "strWCDesc1"
		Me.strWCDesc1.Top = 0.0!
		Me.strWCDesc1.Width = 1.156001!
		Me.strPartNumber1.DataField = "strPartNumber"
		Me.strPartNumber1.Height = 0.15!
		Me.strPartNumber1.Left = 2.819!
		Me.strPartNumber1.MultiLine = false
		Me.strPartNumber1.Name = "strPartNumber1"
		Me.strPartNumber1.Style = "font-size: 6.75pt"
		Me.strPartNumber1.Text = "strPartNumber1"
		Me.strPartNumber1.Top = 0.0!
		Me.strPartNumber1.Width = 0.927!
		Me.strPartDesc1.DataField = "strPartDesc"
		Me.strPartDesc1.Height = 0.15!
		Me.strPartDesc1.Left = 3.809!
		Me.strPartDesc1.MultiLine = false
		Me.strPartDesc1.Name = "strPartDesc1"
		Me.strPartDesc1.Style = "font-size: 6.75pt"
		Me.strPartDesc1.Text = "strPartDesc1"
		Me.strPartDesc1.Top = 0.0!
		Me.strPartDesc1.Width = 1.678!
		Me.strLocation1.DataField = "strLocation"
		Me.strLocation1.Height = 0.15!
		Me.strLocation1.Left = 5.542!
		Me.strLocation1.MultiLine = false
		Me.strLocation1.Name = "strLocation1"
		Me.strLocation1.Style = "font-size: 6.75pt"
		Me.strLocation1.Text = "strLocation1"
		Me.strLocation1.Top = 0.0!
		Me.strLocation1.Width = 0.802!
		Me.decManQtyClosed1.DataField = "decManQtyClosed"
		Me.decManQtyClosed1.Height = 0.15!
		Me.decManQtyClosed1.Left = 8.105!
		Me.decManQtyClosed1.MultiLine = false
		Me.decManQtyClosed1.Name = "decManQtyClosed1"
		Me.decManQtyClosed1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManQtyClosed1.Text = "decManQtyClosed1"
		Me.decManQtyClosed1.Top = 0.0!
		Me.decManQtyClosed1.Width = 0.678!
		Me.decManAmountClosed1.DataField = "decManAmountClosed"
		Me.decManAmountClosed1.Height = 0.15!
		Me.decManAmountClosed1.Left = 8.844001!
		Me.decManAmountClosed1.MultiLine = false
		Me.decManAmountClosed1.Name = "decManAmountClosed1"
		Me.decManAmountClosed1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManAmountClosed1.Text = "decManAmountClosed1"
		Me.decManAmountClosed1.Top = 0.0!
		Me.decManAmountClosed1.Width = 0.8959999!
		Me.decManQty1.DataField = "decManQty"
		Me.decManQty1.Height = 0.15!
		Me.decManQty1.Left = 6.392!
		Me.decManQty1.MultiLine = false
		Me.decManQty1.Name = "decManQty1"
		Me.decManQty1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManQty1.Text = "decManQty1"
		Me.decManQty1.Top = 0.0!
		Me.decManQty1.Width = 0.6919999!
		Me.decManAmount1.DataField = "decManAmount"
		Me.decManAmount1.Height = 0.15!
		Me.decManAmount1.Left = 7.157001!
		Me.decManAmount1.MultiLine = false
		Me.decManAmount1.Name = "decManAmount1"
		Me.decManAmount1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManAmount1.Text = "decManAmount1"
		Me.decManAmount1.Top = 0.0!
		Me.decManAmount1.Width = 0.8959999!
		Me.decManQtyVar1.DataField = "decManQtyVar"
		Me.decManQtyVar1.Height = 0.15!
		Me.decManQtyVar1.Left = 9.806002!
		Me.decManQtyVar1.MultiLine = false
		Me.decManQtyVar1.Name = "decManQtyVar1"
		Me.decManQtyVar1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManQtyVar1.Text = "decManQtyVar1"
		Me.decManQtyVar1.Top = 0.0!
		Me.decManQtyVar1.Width = 0.678!
		Me.decManAmountVar1.DataField = "decManAmountVar"
		Me.decManAmountVar1.Height = 0.15!
		Me.decManAmountVar1.Left = 10.546!
		Me.decManAmountVar1.MultiLine = false
		Me.decManAmountVar1.Name = "decManAmountVar1"
		Me.decManAmountVar1.Style = "font-size: 6.75pt; text-align: right"
		Me.decManAmountVar1.Text = "decManAmountVar1"
		Me.decManAmountVar1.Top = 0.0!
		Me.decManAmountVar1.Width = 0.896!
		Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
		Me.PageFooter1.Height = 0.3229166!
		Me.PageFooter1.Name = "PageFooter1"
		Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
		Me.ReportInfo2.Height = 0.2!
		Me.ReportInfo2.Left = 0.07!
		Me.ReportInfo2.Name = "ReportInfo2"
		Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
		Me.ReportInfo2.Top = 0.06!
		Me.ReportInfo2.Width = 2.864!
		Me.Text14.DataField = "=param:ReportFooter"
		Me.Text14.Height = 0.2!
		Me.Text14.HyperLink = Nothing
		Me.Text14.Left = 7.07!
		Me.Text14.Name = "Text14"
		Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
		Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
		Me.Text14.Top = 0.06!
		Me.Text14.Width = 4.372333!
		Me.DsManProdVariance1.DataSetName = "dsManProdVariance"
		Me.DsManProdVariance1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		Me.CoName.DefaultValue = ""
		Me.CoName.Key = "CoName"
		Me.CoName.Prompt = Nothing
		Me.CoName.PromptUser = false
		Me.CoName.QueryCreated = false
		Me.CoName.Tag = Nothing
		Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		Me.ReportFooter.DefaultValue = ""
		Me.ReportFooter.Key = "ReportFooter"
		Me.ReportFooter.Prompt = Nothing
		Me.ReportFooter.PromptUser = false
		Me.ReportFooter.QueryCreated = false
		Me.ReportFooter.Tag = Nothing
		Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		Me.StartDate.DefaultValue = ""
		Me.StartDate.Key = "StartDate"
		Me.StartDate.Prompt = Nothing
		Me.StartDate.PromptUser = false
		Me.StartDate.QueryCreated = false
		Me.StartDate.Tag = Nothing
		Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		Me.FinishDate.DefaultValue = ""
		Me.FinishDate.Key = "FinishDate"
		Me.FinishDate.Prompt = Nothing
		Me.FinishDate.PromptUser = false
		Me.FinishDate.QueryCreated = false
		Me.FinishDate.Tag = Nothing
		Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
		Me.ReportHeader1.Height = 0!
		Me.ReportHeader1.Name = "ReportHeader1"
		Me.ReportHeader1.Visible = false
		Me.ReportFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecManQty1, Me.SumofdecManAmount1, Me.SumofdecManQtyClosed1, Me.SumofdecManAmountClosed1, Me.SumofdecManQtyVar1, Me.SumofdecManAmountVar1})
		Me.ReportFooter1.Name = "ReportFooter1"
		Me.SumofdecManQty1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManQty1.CanGrow = false
		Me.SumofdecManQty1.DataField = "decManQty"
		Me.SumofdecManQty1.DistinctField = "decManQty"
		Me.SumofdecManQty1.Height = 0.1595801!
		Me.SumofdecManQty1.Left = 6.392!
		Me.SumofdecManQty1.Name = "SumofdecManQty1"
		Me.SumofdecManQty1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManQty1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManQty1.Text = "Sum ({tblManProdVariance.decManQty})"
		Me.SumofdecManQty1.Top = 0.05!
		Me.SumofdecManQty1.Width = 0.6919999!
		Me.SumofdecManAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManAmount1.CanGrow = false
		Me.SumofdecManAmount1.DataField = "decManAmount"
		Me.SumofdecManAmount1.DistinctField = "decManAmount"
		Me.SumofdecManAmount1.Height = 0.1595801!
		Me.SumofdecManAmount1.Left = 7.157001!
		Me.SumofdecManAmount1.Name = "SumofdecManAmount1"
		Me.SumofdecManAmount1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManAmount1.Text = "Sum ({tblManProdVariance.decManAmount})"
		Me.SumofdecManAmount1.Top = 0.05!
		Me.SumofdecManAmount1.Width = 0.8959998!
		Me.SumofdecManQtyClosed1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManQtyClosed1.CanGrow = false
		Me.SumofdecManQtyClosed1.DataField = "decManQtyClosed"
		Me.SumofdecManQtyClosed1.DistinctField = "decManQtyClosed"
		Me.SumofdecManQtyClosed1.Height = 0.1595801!
		Me.SumofdecManQtyClosed1.Left = 8.105!
		Me.SumofdecManQtyClosed1.Name = "SumofdecManQtyClosed1"
		Me.SumofdecManQtyClosed1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManQtyClosed1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManQtyClosed1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManQtyClosed1.Text = "Sum ({tblManProdVariance.decManQtyClosed})"
		Me.SumofdecManQtyClosed1.Top = 0.05!
		Me.SumofdecManQtyClosed1.Width = 0.6779999!
		Me.SumofdecManAmountClosed1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManAmountClosed1.CanGrow = false
		Me.SumofdecManAmountClosed1.DataField = "decManAmountClosed"
		Me.SumofdecManAmountClosed1.DistinctField = "decManAmountClosed"
		Me.SumofdecManAmountClosed1.Height = 0.1595801!
		Me.SumofdecManAmountClosed1.Left = 8.844001!
		Me.SumofdecManAmountClosed1.Name = "SumofdecManAmountClosed1"
		Me.SumofdecManAmountClosed1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManAmountClosed1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManAmountClosed1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManAmountClosed1.Text = "Sum ({tblManProdVariance.decManAmountClosed})"
		Me.SumofdecManAmountClosed1.Top = 0.05!
		Me.SumofdecManAmountClosed1.Width = 0.8960003!
		Me.SumofdecManQtyVar1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManQtyVar1.CanGrow = false
		Me.SumofdecManQtyVar1.DataField = "decManQtyVar"
		Me.SumofdecManQtyVar1.DistinctField = "decManQtyVar"
		Me.SumofdecManQtyVar1.Height = 0.1595801!
		Me.SumofdecManQtyVar1.Left = 9.806001!
		Me.SumofdecManQtyVar1.Name = "SumofdecManQtyVar1"
		Me.SumofdecManQtyVar1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManQtyVar1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManQtyVar1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManQtyVar1.Text = "Sum ({tblManProdVariance.decManQtyVar})"
		Me.SumofdecManQtyVar1.Top = 0.05!
		Me.SumofdecManQtyVar1.Width = 0.6779999!
		Me.SumofdecManAmountVar1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
		Me.SumofdecManAmountVar1.CanGrow = false
		Me.SumofdecManAmountVar1.DataField = "decManAmountVar"
		Me.SumofdecManAmountVar1.DistinctField = "decManAmountVar"
		Me.SumofdecManAmountVar1.Height = 0.1595801!
		Me.SumofdecManAmountVar1.Left = 10.546!
		Me.SumofdecManAmountVar1.Name = "SumofdecManAmountVar1"
		Me.SumofdecManAmountVar1.Style = "background-color: White; color: Black; font-size: 6.75pt; font-weight: bold; tex"& _ 
			"t-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no"& _ 
			"wrap"
		Me.SumofdecManAmountVar1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
		Me.SumofdecManAmountVar1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
		Me.SumofdecManAmountVar1.Text = "Sum ({tblManProdVariance.decManAmountVar})"
		Me.SumofdecManAmountVar1.Top = 0.05!
		Me.SumofdecManAmountVar1.Width = 0.8960003!
		Me.MasterReport = false
		Me.DataMember = "tblManProdVariance"
		Me.DataSource = Me.DsManProdVariance1
		Me.PageSettings.DefaultPaperSize = false
		Me.PageSettings.Margins.Bottom = 0.17!
		Me.PageSettings.Margins.Left = 0.08!
		Me.PageSettings.Margins.Right = 0!
		Me.PageSettings.Margins.Top = 0.17!
		Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
		Me.PrintWidth = 11.491!
		Me.Sections.Add(Me.ReportHeader1)
		Me.Sections.Add(Me.PageHeader1)
		Me.Sections.Add(Me.Detail1)
		Me.Sections.Add(Me.PageFooter1)
		Me.Sections.Add(Me.ReportFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font"& _ 
			"-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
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
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dteJournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strWCDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strPartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.strLocation1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManQtyClosed1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManAmountClosed1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManAmount1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManQtyVar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.decManAmountVar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DsManProdVariance1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManQty1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManAmount1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManQtyClosed1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManAmountClosed1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManQtyVar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.SumofdecManAmountVar1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

End Sub
    Friend WithEvents DsManProdVariance1 As dsManProdVariance
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strJBDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents dteJournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strWCDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strPartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents decManQtyClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmountClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManQtyVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents decManAmountVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofdecManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQtyClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountClosed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManQtyVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecManAmountVar1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
