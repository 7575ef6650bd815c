' Builds an ActiveReports section report over the tblTax table of a dsTaxSumCodes data set.
' InitializeComponent lays out the sections and binds text boxes to data fields, parameters and
' the LineTotal calculated field. ReportStart chooses one number format from the DecimalPlaces
' parameter before any row prints. The Format handlers then swap placeholder text for readable
' labels. Inside each TaxName group, the header clears two shared running totals, each detail row
' may add its TaxAmount to one of them, and the footer prints their difference, so the handlers
' rely on the engine formatting header, then details, then footer.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Tax summary grouped by TaxName, then Refundable, then Type, with one detail row per tax code.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arTaxSummaryCodes
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Per-TaxName running tax totals, filled by Section3_Format and read by
    ''' GroupFooterSection1_Format.
    ''' </summary>
    Dim TotalRefSales As Decimal = 0
    Dim TotalRefPurchases As Decimal = 0

    ''' <summary>
    ''' Adds nothing to the base disposal; the designer-created controls and data set are not
    ''' disposed separately here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arTaxSummaryCodes))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.AmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OtherTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameTaxName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameRefundable1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupNameTaxType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofLineTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofAmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofOtherTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsTaxSumCodes1 = New NorreLio.PalladiumEnterprise.dsTaxSumCodes()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportTitle = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.LineTotal = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTaxName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameRefundable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameTaxType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofLineTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofOtherTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTaxSumCodes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AmtSubToTax1, Me.TaxAmount1, Me.OtherTax1, Me.LineTotal1, Me.Text1})
        Me.Section3.Height = 0.2152231!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'AmtSubToTax1
        '
        Me.AmtSubToTax1.CanGrow = False
        Me.AmtSubToTax1.DataField = "AmtSubToTax"
        Me.AmtSubToTax1.Height = 0.2011811!
        Me.AmtSubToTax1.Left = 2.632!
        Me.AmtSubToTax1.Name = "AmtSubToTax1"
        Me.AmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.AmtSubToTax1.ShrinkToFit = True
        Me.AmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.AmtSubToTax1.Text = "AmtSubToTax"
        Me.AmtSubToTax1.Top = 0!
        Me.AmtSubToTax1.Width = 1.246!
        '
        'TaxAmount1
        '
        Me.TaxAmount1.CanGrow = False
        Me.TaxAmount1.DataField = "TaxAmount"
        Me.TaxAmount1.Height = 0.2011811!
        Me.TaxAmount1.Left = 3.92!
        Me.TaxAmount1.Name = "TaxAmount1"
        Me.TaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TaxAmount1.ShrinkToFit = True
        Me.TaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TaxAmount1.Text = "TaxAmount"
        Me.TaxAmount1.Top = 0!
        Me.TaxAmount1.Width = 1.229!
        '
        'OtherTax1
        '
        Me.OtherTax1.CanGrow = False
        Me.OtherTax1.DataField = "OtherTax"
        Me.OtherTax1.Height = 0.2011811!
        Me.OtherTax1.Left = 5.201!
        Me.OtherTax1.Name = "OtherTax1"
        Me.OtherTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.OtherTax1.ShrinkToFit = True
        Me.OtherTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.OtherTax1.Text = "OtherTax"
        Me.OtherTax1.Top = 0!
        Me.OtherTax1.Width = 1.23!
        '
        'LineTotal1
        '
        Me.LineTotal1.CanGrow = False
        Me.LineTotal1.DataField = "LineTotal"
        Me.LineTotal1.Height = 0.2011811!
        Me.LineTotal1.Left = 6.483!
        Me.LineTotal1.Name = "LineTotal1"
        Me.LineTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LineTotal1.ShrinkToFit = True
        Me.LineTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.LineTotal1.Text = "'= [@Line Total]"
        Me.LineTotal1.Top = 0!
        Me.LineTotal1.Width = 1.264!
        '
        'Text1
        '
        Me.Text1.Height = 0.2011811!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.04861111!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "{@TaxStatus}" & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblTax.TaxCode}" & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(10) & "{@TaxDesc}" &
    Global.Microsoft.VisualBasic.ChrW(10) & ":"
        Me.Text1.Top = 0!
        Me.Text1.Width = 2.583333!
        '
        'Section1
        '
        Me.Section1.Height = 0.1145833!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text5, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4})
        Me.Section2.Height = 0.80625!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.747!
        '
        'Text5
        '
        Me.Text5.DataField = "=param:ReportTitle"
        Me.Text5.Height = 0.1534722!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 0!
        Me.Text5.Name = "Text5"
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text5.Text = "ReportTitle"
        Me.Text5.Top = 0.3333333!
        Me.Text5.Width = 7.747!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.747!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.177!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 2.632!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.ShrinkToFit = True
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label1.Text = "Amount Excluding"
        Me.Label1.Top = 0.583!
        Me.Label1.Width = 1.246!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1770001!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.92!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label2.ShrinkToFit = True
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label2.Text = "Tax Amount"
        Me.Label2.Top = 0.583!
        Me.Label2.Width = 1.229!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1770001!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 5.201!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.ShrinkToFit = True
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label3.Text = "Other Tax"
        Me.Label3.Top = 0.583!
        Me.Label3.Width = 1.23!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1770001!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 6.483!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.ShrinkToFit = True
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: no" &
    "wrap"
        Me.Label4.Text = "Total Including"
        Me.Label4.Top = 0.583!
        Me.Label4.Width = 1.264!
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
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.747!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.747!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTaxName1})
        Me.GroupHeaderSection1.DataField = "TaxName"
        Me.GroupHeaderSection1.Height = 0.1666667!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameTaxName1
        '
        Me.GroupNameTaxName1.CanGrow = False
        Me.GroupNameTaxName1.DataField = "TaxName"
        Me.GroupNameTaxName1.Height = 0.1520833!
        Me.GroupNameTaxName1.Left = 0.049!
        Me.GroupNameTaxName1.Name = "GroupNameTaxName1"
        Me.GroupNameTaxName1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameTaxName1.Text = "GroupName TaxName"
        Me.GroupNameTaxName1.Top = 0!
        Me.GroupNameTaxName1.Width = 7.698!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text3})
        Me.GroupFooterSection1.Height = 0.26!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text3
        '
        Me.Text3.Height = 0.1666667!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.049!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "Refundable " & Global.Microsoft.VisualBasic.ChrW(10) & "GroupName ({tblTax.TaxName})" & Global.Microsoft.VisualBasic.ChrW(10) & " Collected from Sales Less Paid on Purchases:    " & Global.Microsoft.VisualBasic.ChrW(10) & "{@Net Taxes" &
    "}"
        Me.Text3.Top = 0.06!
        Me.Text3.Width = 7.698!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameRefundable1})
        Me.GroupHeaderSection2.DataField = "Refundable"
        Me.GroupHeaderSection2.Height = 0.167!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameRefundable1
        '
        Me.GroupNameRefundable1.CanGrow = False
        Me.GroupNameRefundable1.DataField = "Refundable"
        Me.GroupNameRefundable1.Height = 0.153!
        Me.GroupNameRefundable1.Left = 0.049!
        Me.GroupNameRefundable1.Name = "GroupNameRefundable1"
        Me.GroupNameRefundable1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupNameRefundable1.Text = "GroupName Refundable"
        Me.GroupNameRefundable1.Top = 0!
        Me.GroupNameRefundable1.Width = 7.698!
        '
        'GroupNameTaxType1
        '
        Me.GroupNameTaxType1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameTaxType1.DataField = "=TaxType.Substring(0,1)"
        Me.GroupNameTaxType1.Height = 0.1596667!
        Me.GroupNameTaxType1.Left = 0.049!
        Me.GroupNameTaxType1.Name = "GroupNameTaxType1"
        Me.GroupNameTaxType1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameTaxType1.Text = "GroupName =TaxType.Substring(0,1)"
        Me.GroupNameTaxType1.Top = 0!
        Me.GroupNameTaxType1.Width = 7.698!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'SumofLineTotal1
        '
        Me.SumofLineTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofLineTotal1.CanGrow = False
        Me.SumofLineTotal1.DataField = "LineTotal"
        Me.SumofLineTotal1.Height = 0.17!
        Me.SumofLineTotal1.Left = 6.483!
        Me.SumofLineTotal1.Name = "SumofLineTotal1"
        Me.SumofLineTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofLineTotal1.ShrinkToFit = True
        Me.SumofLineTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofLineTotal1.SummaryGroup = "GroupHeaderSection3"
        Me.SumofLineTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofLineTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofLineTotal1.Text = "Sum ({@Line Total}, {@TaxType})"
        Me.SumofLineTotal1.Top = 0!
        Me.SumofLineTotal1.Width = 1.264!
        '
        'SumofAmtSubToTax1
        '
        Me.SumofAmtSubToTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmtSubToTax1.CanGrow = False
        Me.SumofAmtSubToTax1.DataField = "AmtSubToTax"
        Me.SumofAmtSubToTax1.Height = 0.17!
        Me.SumofAmtSubToTax1.Left = 2.632!
        Me.SumofAmtSubToTax1.Name = "SumofAmtSubToTax1"
        Me.SumofAmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmtSubToTax1.ShrinkToFit = True
        Me.SumofAmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmtSubToTax1.SummaryGroup = "GroupHeaderSection3"
        Me.SumofAmtSubToTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofAmtSubToTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmtSubToTax1.Text = "Sum ({tblTax.AmtSubToTax}, {@TaxType})"
        Me.SumofAmtSubToTax1.Top = 0!
        Me.SumofAmtSubToTax1.Width = 1.246!
        '
        'SumofTaxAmount1
        '
        Me.SumofTaxAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTaxAmount1.CanGrow = False
        Me.SumofTaxAmount1.DataField = "TaxAmount"
        Me.SumofTaxAmount1.Height = 0.17!
        Me.SumofTaxAmount1.Left = 3.92!
        Me.SumofTaxAmount1.Name = "SumofTaxAmount1"
        Me.SumofTaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTaxAmount1.ShrinkToFit = True
        Me.SumofTaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTaxAmount1.SummaryGroup = "GroupHeaderSection3"
        Me.SumofTaxAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTaxAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTaxAmount1.Text = "Sum ({tblTax.TaxAmount}, {@TaxType})"
        Me.SumofTaxAmount1.Top = 0!
        Me.SumofTaxAmount1.Width = 1.229!
        '
        'SumofOtherTax1
        '
        Me.SumofOtherTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofOtherTax1.CanGrow = False
        Me.SumofOtherTax1.DataField = "OtherTax"
        Me.SumofOtherTax1.Height = 0.17!
        Me.SumofOtherTax1.Left = 5.201!
        Me.SumofOtherTax1.Name = "SumofOtherTax1"
        Me.SumofOtherTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofOtherTax1.ShrinkToFit = True
        Me.SumofOtherTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofOtherTax1.SummaryGroup = "GroupHeaderSection3"
        Me.SumofOtherTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofOtherTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofOtherTax1.Text = "Sum ({tblTax.OtherTax}, {@TaxType})"
        Me.SumofOtherTax1.Top = 0!
        Me.SumofOtherTax1.Width = 1.23!
        '
        'DsTaxSumCodes1
        '
        Me.DsTaxSumCodes1.DataSetName = "dsTaxSumCodes"
        Me.DsTaxSumCodes1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'ReportTitle
        '
        Me.ReportTitle.DefaultValue = ""
        Me.ReportTitle.Key = "ReportTitle"
        Me.ReportTitle.Prompt = Nothing
        Me.ReportTitle.PromptUser = False
        Me.ReportTitle.QueryCreated = False
        Me.ReportTitle.Tag = Nothing
        Me.ReportTitle.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'LineTotal
        '
        Me.LineTotal.DefaultValue = "0"
        Me.LineTotal.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.LineTotal.Formula = "AmtSubToTax + TaxAmount + OtherTax"
        Me.LineTotal.Name = "LineTotal"
        Me.LineTotal.Tag = Nothing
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
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameTaxType1})
        Me.GroupHeaderSection3.DataField = "Type"
        Me.GroupHeaderSection3.Height = 0.188!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmtSubToTax1, Me.SumofLineTotal1, Me.SumofTaxAmount1, Me.SumofOtherTax1})
        Me.GroupFooterSection3.Height = 0.269!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        '
        'arTaxSummaryCodes
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.LineTotal)
        Me.DataMember = "tblTax"
        Me.DataSource = Me.DsTaxSumCodes1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportTitle, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.788084!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" &
            "; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTaxName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameRefundable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameTaxType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofLineTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofOtherTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTaxSumCodes1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Detail section, formatted once per tblTax row; its Format handler builds the row label and
    ''' feeds the refundable tallies.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents AmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OtherTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The report header and footer are both hidden, so nothing prints before the first page header
    ''' or after the last group.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Outermost group, breaking on TaxName. A group breaks each time its field value changes, so
    ''' rows must arrive sorted by TaxName, Refundable and Type, or a tax name splits into several
    ''' groups with separate net figures.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameTaxName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Its design-time text is only a placeholder; GroupFooterSection1_Format overwrites the whole
    ''' string.
    ''' </summary>
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' This box sits in GroupHeaderSection3, not GroupHeaderSection2. Its bound expression is
    ''' overwritten with Sales, Purchases or UNKNOWN when that header formats.
    ''' </summary>
    Private WithEvents GroupNameTaxType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Hidden with zero height, so the Refundable group has no footer or subtotal of its own.
    ''' </summary>
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' These subtotals run per Type group (GroupHeaderSection3), so each Sales or Purchases block
    ''' sums only its own rows.
    ''' </summary>
    Private WithEvents SumofLineTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofAmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofOtherTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The report's DataSource, read through DataMember tblTax; nothing in this class fills it, so
    ''' the caller must load it before running the report.
    ''' </summary>
    Friend WithEvents DsTaxSumCodes1 As dsTaxSumCodes
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportTitle As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Calculated per row as AmtSubToTax + TaxAmount + OtherTax, for example 100 + 15 + 0 = 115.
    ''' </summary>
    Friend WithEvents LineTotal As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' String parameter with default "0"; ReportStart is its only reader here.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Reaches Text14 in the page footer through its =param:Footer binding; the default is an empty
    ''' string.
    ''' </summary>
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupNameRefundable1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Innermost group, breaking on Type; the four Sum boxes in GroupFooterSection3 name it as
    ''' their SummaryGroup, so their subtotals restart at each Type break.
    ''' </summary>
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Holds the four per-Type subtotal boxes, printed after each Type block's detail rows.
    ''' </summary>
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter

    ''' <summary>
    ''' Refundable is compared to True late-bound; any other value, False included, prints
    ''' Non-Refundable.
    ''' </summary>
    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        'Refundable
        If Me.Fields("Refundable").Value = True Then
            GroupNameRefundable1.Text = "Refundable"
        Else
            GroupNameRefundable1.Text = "Non-Refundable"
        End If
    End Sub

    ''' <summary>
    ''' Type 1 is Sales and 2 is Purchases, the same codes used for the refundable tallies.
    ''' </summary>
    Private Sub GroupHeaderSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format
        'TaxType
        If Me.Fields("Type").Value = 1 Then
            ' For example, a group whose Type is 2 fails this test, reaches the ElseIf and prints
            ' Purchases.
            GroupNameTaxType1.Text = "Sales"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupNameTaxType1.Text = "Purchases"
        Else
            'Shouldn't happen
            GroupNameTaxType1.Text = "UNKNOWN"
        End If
    End Sub

    ''' <summary>
    ''' Replaces the placeholder text of Text1 on every detail row.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Rebuilt for every row, so no text carries over from the previous row. For example,
        ' Status 0, TaxCode S1 and TaxDesc Standard give the label "Taxable S1 Standard:".
        Dim strTaxStatus As String = ""
        Dim strTaxCode As String = ""
        Dim strTaxDesc As String = ""

        'Tax Status
        If Me.Fields("Status").Value = 0 Then
            ' Status 0 is also the only status that feeds the refundable tallies below;
            ' Non-Taxable and Exempt rows print but add nothing.
            strTaxStatus = "Taxable"
        ElseIf Me.Fields("Status").Value = 1 Then
            strTaxStatus = "Non-Taxable"
        ElseIf Me.Fields("Status").Value = 2 Then
            strTaxStatus = "Exempt"
        Else
            ' Status values other than 0, 1 or 2 print as UNKNOWN instead of failing.
            strTaxStatus = "UNKNOWN"
        End If

        'Tax Code
        strTaxCode = Me.Fields("TaxCode").Value

        'Tax Description
        strTaxDesc = Me.Fields("TaxDesc").Value

        'Put all together in the description text box
        Text1.Text = strTaxStatus & " " & strTaxCode & " " & strTaxDesc & ":"

        'Tally total refundable sales amount
        If (Me.Fields("Refundable").Value = True) And _
           (Me.Fields("Status").Value = 0) And _
           (Me.Fields("Type").Value = 1) Then
            ' Only refundable, taxable (Status 0) sales rows (Type 1) count, and only their
            ' TaxAmount, not the line total.
            TotalRefSales = TotalRefSales + Me.Fields("TaxAmount").Value
        End If

        'Tally total refundable purchases amount
        If (Me.Fields("Refundable").Value = True) And _
           (Me.Fields("Status").Value = 0) And _
           (Me.Fields("Type").Value = 2) Then
            ' Same rule for purchases (Type 2).
            TotalRefPurchases = TotalRefPurchases + Me.Fields("TaxAmount").Value
        End If
    End Sub

    ''' <summary>
    ''' Resetting at each TaxName header keeps every group's net figure to its own rows. Without it,
    ''' the totals would carry into the next tax name.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        TotalRefSales = 0
        TotalRefPurchases = 0
    End Sub

    ''' <summary>
    ''' Runs after every detail row of the TaxName group, so the totals are complete here. For
    ''' example, 150.00 sales tax less 40.00 purchase tax gives 110.00. The result is negative when
    ''' purchases exceed sales, and it always shows two decimals whatever DecimalPlaces says.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' With no refundable taxable rows in the group, both totals stay 0 and the line prints
        ' 0.00.
        Dim decDifference As Decimal
        decDifference = TotalRefSales - TotalRefPurchases
        ' The tax name comes from the header box GroupNameTaxName1 rather than Fields. The result
        ' reads, for example, "Refundable VAT Collected from Sales Less Paid on Purchases:
        ' 1,234.50".
        Text3.Text = String.Format("Refundable {0} Collected from Sales Less Paid on Purchases: {1:#,##0.00}", GroupNameTaxName1.Text, decDifference)
    End Sub

    Private Sub arTaxSummaryCodes_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' DecimalPlaces is a string parameter; with Option Strict Off it is compared as the number
        ' 2. Any other value, including the default "0", gives whole numbers. This is set here so
        ' every box has its format before the first row prints.
        If DecimalPlaces.Value = 2 Then
            ' Both branches set the same eight boxes, the four detail columns and their four Type
            ' subtotals, so rows and subtotals always share one format. Here 1234.56 shows as
            ' 1,234.56.
            AmtSubToTax1.OutputFormat = "#,##0.00"
            TaxAmount1.OutputFormat = "#,##0.00"
            OtherTax1.OutputFormat = "#,##0.00"
            LineTotal1.OutputFormat = "#,##0.00"
            SumofLineTotal1.OutputFormat = "#,##0.00"
            SumofAmtSubToTax1.OutputFormat = "#,##0.00"
            SumofTaxAmount1.OutputFormat = "#,##0.00"
            SumofOtherTax1.OutputFormat = "#,##0.00"
        Else
            ' Here 1234.56 shows as 1,235, and 0.4 shows as 0.
            AmtSubToTax1.OutputFormat = "#,##0"
            TaxAmount1.OutputFormat = "#,##0"
            OtherTax1.OutputFormat = "#,##0"
            LineTotal1.OutputFormat = "#,##0"
            SumofLineTotal1.OutputFormat = "#,##0"
            SumofAmtSubToTax1.OutputFormat = "#,##0"
            SumofTaxAmount1.OutputFormat = "#,##0"
            SumofOtherTax1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
