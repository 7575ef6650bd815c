Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arTaxDetail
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arTaxDetail))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OtherTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameTaxName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameStatus1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameRefundable1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection4 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOtherTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofLineTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupNameStatusTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameModule1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection5 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmtSubToTax2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTaxAmount2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOtherTax2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofLineTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupNameModuleTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsTaxDetail1 = New NorreLio.PalladiumEnterprise.dsTaxDetail()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportTitle = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.LineTotal = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalRefSales = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalRefPurchases = New GrapeCity.ActiveReports.Data.Field()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TaxCodeGroup = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeaderSection6 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameTaxCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection6 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmtSubToTax6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTaxAmount6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOtherTax6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofLineTotal6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTaxName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameStatus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameRefundable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOtherTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofLineTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameStatusTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameModule1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmtSubToTax2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTaxAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOtherTax2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofLineTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameModuleTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTaxDetail1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTaxCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmtSubToTax6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTaxAmount6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOtherTax6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofLineTotal6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.JournalDate1, Me.Document1, Me.AmtSubToTax1, Me.TaxAmount1, Me.OtherTax1, Me.LineTotal1, Me.TaxNumber1})
        Me.Section3.Height = 0.1600886!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'JournalDate1
        '
        Me.JournalDate1.CanGrow = False
        Me.JournalDate1.DataField = "JournalDate"
        Me.JournalDate1.Height = 0.16!
        Me.JournalDate1.Left = 0.056!
        Me.JournalDate1.Name = "JournalDate1"
        Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
        Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.JournalDate1.Text = "JournalDate"
        Me.JournalDate1.Top = 0.0!
        Me.JournalDate1.Width = 0.908!
        '
        'Document1
        '
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.16!
        Me.Document1.Left = 1.006!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.0!
        Me.Document1.Width = 1.511!
        '
        'AmtSubToTax1
        '
        Me.AmtSubToTax1.CanGrow = False
        Me.AmtSubToTax1.DataField = "AmtSubToTax"
        Me.AmtSubToTax1.Height = 0.16!
        Me.AmtSubToTax1.Left = 3.631!
        Me.AmtSubToTax1.Name = "AmtSubToTax1"
        Me.AmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.AmtSubToTax1.ShrinkToFit = True
        Me.AmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.AmtSubToTax1.Text = "AmtSubToTax"
        Me.AmtSubToTax1.Top = 0.0!
        Me.AmtSubToTax1.Width = 0.9989998!
        '
        'TaxAmount1
        '
        Me.TaxAmount1.CanGrow = False
        Me.TaxAmount1.DataField = "TaxAmount"
        Me.TaxAmount1.Height = 0.16!
        Me.TaxAmount1.Left = 4.661!
        Me.TaxAmount1.Name = "TaxAmount1"
        Me.TaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TaxAmount1.ShrinkToFit = True
        Me.TaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TaxAmount1.Text = "TaxAmount"
        Me.TaxAmount1.Top = 0.0!
        Me.TaxAmount1.Width = 0.8779998!
        '
        'OtherTax1
        '
        Me.OtherTax1.CanGrow = False
        Me.OtherTax1.DataField = "OtherTax"
        Me.OtherTax1.Height = 0.16!
        Me.OtherTax1.Left = 5.581!
        Me.OtherTax1.Name = "OtherTax1"
        Me.OtherTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.OtherTax1.ShrinkToFit = True
        Me.OtherTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.OtherTax1.Text = "OtherTax"
        Me.OtherTax1.Top = 0.0!
        Me.OtherTax1.Width = 0.8639998!
        '
        'LineTotal1
        '
        Me.LineTotal1.CanGrow = False
        Me.LineTotal1.DataField = "LineTotal"
        Me.LineTotal1.Height = 0.16!
        Me.LineTotal1.Left = 6.476!
        Me.LineTotal1.Name = "LineTotal1"
        Me.LineTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LineTotal1.ShrinkToFit = True
        Me.LineTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.LineTotal1.Text = "'= [@Line Total]"
        Me.LineTotal1.Top = 0.0!
        Me.LineTotal1.Width = 1.246!
        '
        'TaxNumber1
        '
        Me.TaxNumber1.DataField = "TaxNumber"
        Me.TaxNumber1.Height = 0.16!
        Me.TaxNumber1.Left = 2.549!
        Me.TaxNumber1.Name = "TaxNumber1"
        Me.TaxNumber1.Style = "background-color: White"
        Me.TaxNumber1.Text = "TaxNumber"
        Me.TaxNumber1.Top = 0.0!
        Me.TaxNumber1.Width = 1.051!
        '
        'Section1
        '
        Me.Section1.Height = 0.1145833!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.0!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text5, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.8166667!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.722001!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.135!
        Me.ReportInfo1.Width = 7.722001!
        '
        'Text5
        '
        Me.Text5.DataField = "=param:ReportTitle"
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0.0!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text5.Text = "ReportTitle"
        Me.Text5.Top = 0.333!
        Me.Text5.Width = 7.722!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.056!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Journal Date"
        Me.Label1.Top = 0.625!
        Me.Label1.Width = 0.908!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.006!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Document"
        Me.Label2.Top = 0.625!
        Me.Label2.Width = 1.511!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.631!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.ShrinkToFit = True
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label3.Text = "Amount Excluding"
        Me.Label3.Top = 0.625!
        Me.Label3.Width = 0.9989998!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.661!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.ShrinkToFit = True
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label4.Text = "Tax Amount"
        Me.Label4.Top = 0.625!
        Me.Label4.Width = 0.8779998!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.581!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.ShrinkToFit = True
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label5.Text = "Other Tax"
        Me.Label5.Top = 0.625!
        Me.Label5.Width = 0.8640003!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.167!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.476!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.ShrinkToFit = True
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label6.Text = "Total Including"
        Me.Label6.Top = 0.625!
        Me.Label6.Width = 1.246001!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1670001!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 2.549!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "Tax Number"
        Me.Label7.Top = 0.625!
        Me.Label7.Width = 1.051!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3229167!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.722001!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.722001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTaxName1})
        Me.GroupHeaderSection1.DataField = "TaxName"
        Me.GroupHeaderSection1.Height = 0.1951389!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameTaxName1
        '
        Me.GroupNameTaxName1.CanGrow = False
        Me.GroupNameTaxName1.DataField = "TaxName"
        Me.GroupNameTaxName1.Height = 0.185!
        Me.GroupNameTaxName1.Left = 0.056!
        Me.GroupNameTaxName1.Name = "GroupNameTaxName1"
        Me.GroupNameTaxName1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameTaxName1.Text = "GroupName TaxName"
        Me.GroupNameTaxName1.Top = 0.0!
        Me.GroupNameTaxName1.Width = 7.666!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1})
        Me.GroupFooterSection1.Height = 0.3819444!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text1
        '
        Me.Text1.Height = 0.1666667!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.0!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-ali" &
    "gn: left"
        Me.Text1.Text = "Refundable " & Global.Microsoft.VisualBasic.ChrW(10) & "GroupName ({tblTax.TaxName})" & Global.Microsoft.VisualBasic.ChrW(10) & " Collected from Sales Less Paid on Purchases:    " & Global.Microsoft.VisualBasic.ChrW(10) & "{@Net " &
    "Taxes}"
        Me.Text1.Top = 0.08333334!
        Me.Text1.Width = 7.722001!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameStatus1})
        Me.GroupHeaderSection2.DataField = "Type"
        Me.GroupHeaderSection2.Height = 0.1847222!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameStatus1
        '
        Me.GroupNameStatus1.CanGrow = False
        Me.GroupNameStatus1.DataField = "Status"
        Me.GroupNameStatus1.Height = 0.174!
        Me.GroupNameStatus1.Left = 0.056!
        Me.GroupNameStatus1.Name = "GroupNameStatus1"
        Me.GroupNameStatus1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameStatus1.Text = "GroupName Type"
        Me.GroupNameStatus1.Top = 0.0!
        Me.GroupNameStatus1.Width = 7.666445!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.0!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameRefundable1})
        Me.GroupHeaderSection3.DataField = "Refundable"
        Me.GroupHeaderSection3.Height = 0.1534722!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'GroupNameRefundable1
        '
        Me.GroupNameRefundable1.CanGrow = False
        Me.GroupNameRefundable1.DataField = "Refundable"
        Me.GroupNameRefundable1.Height = 0.1534722!
        Me.GroupNameRefundable1.Left = 0.056!
        Me.GroupNameRefundable1.Name = "GroupNameRefundable1"
        Me.GroupNameRefundable1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameRefundable1.Text = "GroupName Refundable"
        Me.GroupNameRefundable1.Top = 0.0!
        Me.GroupNameRefundable1.Width = 7.666!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.0!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
        '
        'GroupHeaderSection4
        '
        Me.GroupHeaderSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection4.DataField = "Status"
        Me.GroupHeaderSection4.Height = 0.1534722!
        Me.GroupHeaderSection4.KeepTogether = True
        Me.GroupHeaderSection4.Name = "GroupHeaderSection4"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1534722!
        Me.GroupNameType1.Left = 0.056!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameType1.Text = "GroupName Status"
        Me.GroupNameType1.Top = 0.0!
        Me.GroupNameType1.Width = 7.666!
        '
        'GroupFooterSection4
        '
        Me.GroupFooterSection4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmtSubToTax1, Me.SumofTaxAmount1, Me.SumofOtherTax1, Me.SumofLineTotal1, Me.GroupNameStatusTotal1})
        Me.GroupFooterSection4.Height = 0.3576389!
        Me.GroupFooterSection4.KeepTogether = True
        Me.GroupFooterSection4.Name = "GroupFooterSection4"
        '
        'SumofAmtSubToTax1
        '
        Me.SumofAmtSubToTax1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofAmtSubToTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmtSubToTax1.CanGrow = False
        Me.SumofAmtSubToTax1.DataField = "AmtSubToTax"
        Me.SumofAmtSubToTax1.Height = 0.1912336!
        Me.SumofAmtSubToTax1.Left = 3.631!
        Me.SumofAmtSubToTax1.Name = "SumofAmtSubToTax1"
        Me.SumofAmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmtSubToTax1.ShrinkToFit = True
        Me.SumofAmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmtSubToTax1.SummaryGroup = "GroupHeaderSection4"
        Me.SumofAmtSubToTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmtSubToTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmtSubToTax1.Text = "Sum ({tblTax.AmtSubToTax}, {tblTax.Type})"
        Me.SumofAmtSubToTax1.Top = 0.0!
        Me.SumofAmtSubToTax1.Width = 0.9989998!
        '
        'SumofTaxAmount1
        '
        Me.SumofTaxAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTaxAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTaxAmount1.CanGrow = False
        Me.SumofTaxAmount1.DataField = "TaxAmount"
        Me.SumofTaxAmount1.Height = 0.1912336!
        Me.SumofTaxAmount1.Left = 4.661!
        Me.SumofTaxAmount1.Name = "SumofTaxAmount1"
        Me.SumofTaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTaxAmount1.ShrinkToFit = True
        Me.SumofTaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTaxAmount1.SummaryGroup = "GroupHeaderSection4"
        Me.SumofTaxAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTaxAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTaxAmount1.Text = "Sum ({tblTax.TaxAmount}, {tblTax.Type})"
        Me.SumofTaxAmount1.Top = 0.0!
        Me.SumofTaxAmount1.Width = 0.8779998!
        '
        'SumofOtherTax1
        '
        Me.SumofOtherTax1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofOtherTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOtherTax1.CanGrow = False
        Me.SumofOtherTax1.DataField = "OtherTax"
        Me.SumofOtherTax1.Height = 0.1912336!
        Me.SumofOtherTax1.Left = 5.581!
        Me.SumofOtherTax1.Name = "SumofOtherTax1"
        Me.SumofOtherTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofOtherTax1.ShrinkToFit = True
        Me.SumofOtherTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofOtherTax1.SummaryGroup = "GroupHeaderSection4"
        Me.SumofOtherTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofOtherTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOtherTax1.Text = "Sum ({tblTax.OtherTax}, {tblTax.Type})"
        Me.SumofOtherTax1.Top = 0.0!
        Me.SumofOtherTax1.Width = 0.8639998!
        '
        'SumofLineTotal1
        '
        Me.SumofLineTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofLineTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofLineTotal1.CanGrow = False
        Me.SumofLineTotal1.DataField = "LineTotal"
        Me.SumofLineTotal1.Height = 0.1912336!
        Me.SumofLineTotal1.Left = 6.476!
        Me.SumofLineTotal1.Name = "SumofLineTotal1"
        Me.SumofLineTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofLineTotal1.ShrinkToFit = True
        Me.SumofLineTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofLineTotal1.SummaryGroup = "GroupHeaderSection4"
        Me.SumofLineTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofLineTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofLineTotal1.Text = "Sum ({@Line Total}, {tblTax.Type})"
        Me.SumofLineTotal1.Top = 0.0!
        Me.SumofLineTotal1.Width = 1.245512!
        '
        'GroupNameStatusTotal1
        '
        Me.GroupNameStatusTotal1.CanGrow = False
        Me.GroupNameStatusTotal1.DataField = "Type"
        Me.GroupNameStatusTotal1.Height = 0.1534722!
        Me.GroupNameStatusTotal1.Left = 0.056!
        Me.GroupNameStatusTotal1.Name = "GroupNameStatusTotal1"
        Me.GroupNameStatusTotal1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: normal; t" &
    "ext-align: right"
        Me.GroupNameStatusTotal1.Text = "GroupName Status Total"
        Me.GroupNameStatusTotal1.Top = 0.03!
        Me.GroupNameStatusTotal1.Width = 3.544!
        '
        'GroupHeaderSection5
        '
        Me.GroupHeaderSection5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameModule1})
        Me.GroupHeaderSection5.DataField = "Module"
        Me.GroupHeaderSection5.Height = 0.1534722!
        Me.GroupHeaderSection5.KeepTogether = True
        Me.GroupHeaderSection5.Name = "GroupHeaderSection5"
        '
        'GroupNameModule1
        '
        Me.GroupNameModule1.CanGrow = False
        Me.GroupNameModule1.DataField = "Module"
        Me.GroupNameModule1.Height = 0.1534722!
        Me.GroupNameModule1.Left = 0.056!
        Me.GroupNameModule1.Name = "GroupNameModule1"
        Me.GroupNameModule1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameModule1.Text = "GroupName Module"
        Me.GroupNameModule1.Top = 0.0!
        Me.GroupNameModule1.Width = 7.666!
        '
        'GroupFooterSection5
        '
        Me.GroupFooterSection5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmtSubToTax2, Me.SumofTaxAmount2, Me.SumofOtherTax2, Me.SumofLineTotal2, Me.GroupNameModuleTotal1})
        Me.GroupFooterSection5.Height = 0.2745407!
        Me.GroupFooterSection5.KeepTogether = True
        Me.GroupFooterSection5.Name = "GroupFooterSection5"
        '
        'SumofAmtSubToTax2
        '
        Me.SumofAmtSubToTax2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmtSubToTax2.CanGrow = False
        Me.SumofAmtSubToTax2.DataField = "AmtSubToTax"
        Me.SumofAmtSubToTax2.Height = 0.1910761!
        Me.SumofAmtSubToTax2.Left = 3.631!
        Me.SumofAmtSubToTax2.Name = "SumofAmtSubToTax2"
        Me.SumofAmtSubToTax2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmtSubToTax2.ShrinkToFit = True
        Me.SumofAmtSubToTax2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmtSubToTax2.SummaryGroup = "GroupHeaderSection5"
        Me.SumofAmtSubToTax2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmtSubToTax2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmtSubToTax2.Text = "Sum ({tblTax.AmtSubToTax}, {tblTax.Module})"
        Me.SumofAmtSubToTax2.Top = 0.0!
        Me.SumofAmtSubToTax2.Width = 0.9989998!
        '
        'SumofTaxAmount2
        '
        Me.SumofTaxAmount2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTaxAmount2.CanGrow = False
        Me.SumofTaxAmount2.DataField = "TaxAmount"
        Me.SumofTaxAmount2.Height = 0.1910761!
        Me.SumofTaxAmount2.Left = 4.661!
        Me.SumofTaxAmount2.Name = "SumofTaxAmount2"
        Me.SumofTaxAmount2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTaxAmount2.ShrinkToFit = True
        Me.SumofTaxAmount2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTaxAmount2.SummaryGroup = "GroupHeaderSection5"
        Me.SumofTaxAmount2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTaxAmount2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTaxAmount2.Text = "Sum ({tblTax.TaxAmount}, {tblTax.Module})"
        Me.SumofTaxAmount2.Top = 0.0!
        Me.SumofTaxAmount2.Width = 0.8780003!
        '
        'SumofOtherTax2
        '
        Me.SumofOtherTax2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOtherTax2.CanGrow = False
        Me.SumofOtherTax2.DataField = "OtherTax"
        Me.SumofOtherTax2.Height = 0.1910761!
        Me.SumofOtherTax2.Left = 5.581!
        Me.SumofOtherTax2.Name = "SumofOtherTax2"
        Me.SumofOtherTax2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofOtherTax2.ShrinkToFit = True
        Me.SumofOtherTax2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofOtherTax2.SummaryGroup = "GroupHeaderSection5"
        Me.SumofOtherTax2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofOtherTax2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOtherTax2.Text = "Sum ({tblTax.OtherTax}, {tblTax.Module})"
        Me.SumofOtherTax2.Top = 0.0!
        Me.SumofOtherTax2.Width = 0.8640004!
        '
        'SumofLineTotal2
        '
        Me.SumofLineTotal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofLineTotal2.CanGrow = False
        Me.SumofLineTotal2.DataField = "LineTotal"
        Me.SumofLineTotal2.Height = 0.1910761!
        Me.SumofLineTotal2.Left = 6.476!
        Me.SumofLineTotal2.Name = "SumofLineTotal2"
        Me.SumofLineTotal2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofLineTotal2.ShrinkToFit = True
        Me.SumofLineTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofLineTotal2.SummaryGroup = "GroupHeaderSection5"
        Me.SumofLineTotal2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofLineTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofLineTotal2.Text = "Sum ({@Line Total}, {tblTax.Module})"
        Me.SumofLineTotal2.Top = 0.0!
        Me.SumofLineTotal2.Width = 1.245512!
        '
        'GroupNameModuleTotal1
        '
        Me.GroupNameModuleTotal1.CanGrow = False
        Me.GroupNameModuleTotal1.DataField = "Module"
        Me.GroupNameModuleTotal1.Height = 0.1534722!
        Me.GroupNameModuleTotal1.Left = 0.056!
        Me.GroupNameModuleTotal1.Name = "GroupNameModuleTotal1"
        Me.GroupNameModuleTotal1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: normal; t" &
    "ext-align: right"
        Me.GroupNameModuleTotal1.Text = "GroupName Module Total"
        Me.GroupNameModuleTotal1.Top = 0.03!
        Me.GroupNameModuleTotal1.Width = 3.544!
        '
        'DsTaxDetail1
        '
        Me.DsTaxDetail1.DataSetName = "dsTaxDetail"
        Me.DsTaxDetail1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'ReportTitle
        '
        Me.ReportTitle.DefaultValue = ""
        Me.ReportTitle.Key = "ReportTitle"
        Me.ReportTitle.Prompt = Nothing
        Me.ReportTitle.PromptUser = False
        Me.ReportTitle.QueryCreated = False
        Me.ReportTitle.Tag = Nothing
        Me.ReportTitle.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'LineTotal
        '
        Me.LineTotal.DefaultValue = "0"
        Me.LineTotal.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.LineTotal.Formula = "AmtSubToTax + TaxAmount + OtherTax"
        Me.LineTotal.Name = "LineTotal"
        Me.LineTotal.Tag = Nothing
        '
        'TotalRefSales
        '
        Me.TotalRefSales.DefaultValue = "0"
        Me.TotalRefSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRefSales.Formula = Nothing
        Me.TotalRefSales.Name = "TotalRefSales"
        Me.TotalRefSales.Tag = Nothing
        '
        'TotalRefPurchases
        '
        Me.TotalRefPurchases.DefaultValue = "0"
        Me.TotalRefPurchases.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRefPurchases.Formula = Nothing
        Me.TotalRefPurchases.Name = "TotalRefPurchases"
        Me.TotalRefPurchases.Tag = Nothing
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
        'TaxCodeGroup
        '
        Me.TaxCodeGroup.DefaultValue = ""
        Me.TaxCodeGroup.Key = "TaxCodeGroup"
        Me.TaxCodeGroup.Prompt = Nothing
        Me.TaxCodeGroup.PromptUser = False
        Me.TaxCodeGroup.QueryCreated = False
        Me.TaxCodeGroup.Tag = Nothing
        Me.TaxCodeGroup.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Boolean]
        '
        'GroupHeaderSection6
        '
        Me.GroupHeaderSection6.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTaxCode1})
        Me.GroupHeaderSection6.DataField = "TaxCode"
        Me.GroupHeaderSection6.Height = 0.1534722!
        Me.GroupHeaderSection6.KeepTogether = True
        Me.GroupHeaderSection6.Name = "GroupHeaderSection6"
        '
        'GroupNameTaxCode1
        '
        Me.GroupNameTaxCode1.CanGrow = False
        Me.GroupNameTaxCode1.DataField = "TaxCode"
        Me.GroupNameTaxCode1.Height = 0.1534722!
        Me.GroupNameTaxCode1.Left = 0.056!
        Me.GroupNameTaxCode1.Name = "GroupNameTaxCode1"
        Me.GroupNameTaxCode1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameTaxCode1.Text = "GroupName TaxCode"
        Me.GroupNameTaxCode1.Top = 0.0!
        Me.GroupNameTaxCode1.Width = 7.665999!
        '
        'GroupFooterSection6
        '
        Me.GroupFooterSection6.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmtSubToTax6, Me.SumofTaxAmount6, Me.SumofOtherTax6, Me.SumofLineTotal6})
        Me.GroupFooterSection6.Height = 0.275!
        Me.GroupFooterSection6.KeepTogether = True
        Me.GroupFooterSection6.Name = "GroupFooterSection6"
        '
        'SumofAmtSubToTax6
        '
        Me.SumofAmtSubToTax6.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmtSubToTax6.CanGrow = False
        Me.SumofAmtSubToTax6.DataField = "AmtSubToTax"
        Me.SumofAmtSubToTax6.Height = 0.1910761!
        Me.SumofAmtSubToTax6.Left = 3.631!
        Me.SumofAmtSubToTax6.Name = "SumofAmtSubToTax6"
        Me.SumofAmtSubToTax6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmtSubToTax6.ShrinkToFit = True
        Me.SumofAmtSubToTax6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmtSubToTax6.SummaryGroup = "GroupHeaderSection6"
        Me.SumofAmtSubToTax6.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmtSubToTax6.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmtSubToTax6.Text = "Sum ({tblTax.AmtSubToTax}, {tblTax.Module})"
        Me.SumofAmtSubToTax6.Top = 0.0!
        Me.SumofAmtSubToTax6.Width = 0.9989998!
        '
        'SumofTaxAmount6
        '
        Me.SumofTaxAmount6.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTaxAmount6.CanGrow = False
        Me.SumofTaxAmount6.DataField = "TaxAmount"
        Me.SumofTaxAmount6.Height = 0.1910761!
        Me.SumofTaxAmount6.Left = 4.661!
        Me.SumofTaxAmount6.Name = "SumofTaxAmount6"
        Me.SumofTaxAmount6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTaxAmount6.ShrinkToFit = True
        Me.SumofTaxAmount6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTaxAmount6.SummaryGroup = "GroupHeaderSection6"
        Me.SumofTaxAmount6.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTaxAmount6.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTaxAmount6.Text = "Sum ({tblTax.TaxAmount}, {tblTax.Module})"
        Me.SumofTaxAmount6.Top = 0.0!
        Me.SumofTaxAmount6.Width = 0.8780003!
        '
        'SumofOtherTax6
        '
        Me.SumofOtherTax6.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOtherTax6.CanGrow = False
        Me.SumofOtherTax6.DataField = "OtherTax"
        Me.SumofOtherTax6.Height = 0.1910761!
        Me.SumofOtherTax6.Left = 5.581!
        Me.SumofOtherTax6.Name = "SumofOtherTax6"
        Me.SumofOtherTax6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofOtherTax6.ShrinkToFit = True
        Me.SumofOtherTax6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofOtherTax6.SummaryGroup = "GroupHeaderSection6"
        Me.SumofOtherTax6.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofOtherTax6.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOtherTax6.Text = "Sum ({tblTax.OtherTax}, {tblTax.Module})"
        Me.SumofOtherTax6.Top = 0.0!
        Me.SumofOtherTax6.Width = 0.8640004!
        '
        'SumofLineTotal6
        '
        Me.SumofLineTotal6.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofLineTotal6.CanGrow = False
        Me.SumofLineTotal6.DataField = "LineTotal"
        Me.SumofLineTotal6.Height = 0.1910761!
        Me.SumofLineTotal6.Left = 6.476!
        Me.SumofLineTotal6.Name = "SumofLineTotal6"
        Me.SumofLineTotal6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofLineTotal6.ShrinkToFit = True
        Me.SumofLineTotal6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofLineTotal6.SummaryGroup = "GroupHeaderSection6"
        Me.SumofLineTotal6.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofLineTotal6.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofLineTotal6.Text = "Sum ({@Line Total}, {tblTax.Module})"
        Me.SumofLineTotal6.Top = 0.0!
        Me.SumofLineTotal6.Width = 1.246!
        '
        'arTaxDetail
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.LineTotal)
        Me.CalculatedFields.Add(Me.TotalRefSales)
        Me.CalculatedFields.Add(Me.TotalRefPurchases)
        Me.DataMember = "tblTax"
        Me.DataSource = Me.DsTaxDetail1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportTitle, Me.DecimalPlaces, Me.Footer, Me.TaxCodeGroup})
        Me.PrintWidth = 7.742834!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.GroupHeaderSection4)
        Me.Sections.Add(Me.GroupHeaderSection5)
        Me.Sections.Add(Me.GroupHeaderSection6)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection6)
        Me.Sections.Add(Me.GroupFooterSection5)
        Me.Sections.Add(Me.GroupFooterSection4)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
            ": Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Head" &
            "ing2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTaxName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameStatus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameRefundable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOtherTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofLineTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameStatusTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameModule1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmtSubToTax2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTaxAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOtherTax2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofLineTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameModuleTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTaxDetail1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTaxCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmtSubToTax6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTaxAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOtherTax6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofLineTotal6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OtherTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameTaxName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameStatus1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameRefundable1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection4 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOtherTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofLineTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameModule1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection5 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmtSubToTax2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTaxAmount2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOtherTax2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofLineTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsTaxDetail1 As NorreLio.PalladiumEnterprise.dsTaxDetail
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportTitle As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents LineTotal As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalRefSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalRefPurchases As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TaxNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents TaxCodeGroup As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupHeaderSection6 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection6 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupNameTaxCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmtSubToTax6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTaxAmount6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOtherTax6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofLineTotal6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNameStatusTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNameModuleTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
