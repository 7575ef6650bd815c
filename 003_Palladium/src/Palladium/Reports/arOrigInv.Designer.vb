Namespace Palladium.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arOrigInv
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(arOrigInv))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.LineNo1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Part1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Discount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Price1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.DsOrigInv1 = New Palladium.Reports.dsOrigInv()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DocumentType = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.LineNo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Part1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Discount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsOrigInv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.LineNo1, Me.Part1, Me.Location1, Me.Description1, Me.Qty1, Me.Discount1, Me.TaxCode1, Me.TaxAmount1, Me.LineTotal1, Me.Unit1, Me.Price1, Me.TextBox3, Me.TextBox1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'LineNo1
        '
        Me.LineNo1.CanGrow = False
        Me.LineNo1.DataField = "LineNo"
        Me.LineNo1.Height = 0.15!
        Me.LineNo1.Left = 0.1666667!
        Me.LineNo1.Name = "LineNo1"
        Me.LineNo1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.LineNo1.Text = "LineNo"
        Me.LineNo1.Top = 0!
        Me.LineNo1.Width = 0.532!
        '
        'Part1
        '
        Me.Part1.DataField = "Part"
        Me.Part1.Height = 0.15!
        Me.Part1.Left = 0.7395833!
        Me.Part1.Name = "Part1"
        Me.Part1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Part1.Text = "Number"
        Me.Part1.Top = 0!
        Me.Part1.Width = 1.062417!
        '
        'Location1
        '
        Me.Location1.DataField = "Location"
        Me.Location1.Height = 0.15!
        Me.Location1.Left = 1.896!
        Me.Location1.Name = "Location1"
        Me.Location1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Location1.Text = "Location"
        Me.Location1.Top = 0!
        Me.Location1.Width = 0.8429999!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 2.822!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.188!
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "Qty"
        Me.Qty1.Height = 0.15!
        Me.Qty1.Left = 5.073!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0!
        Me.Qty1.Width = 0.6666667!
        '
        'Discount1
        '
        Me.Discount1.CanGrow = False
        Me.Discount1.DataField = "DiscountAmount"
        Me.Discount1.Height = 0.15!
        Me.Discount1.Left = 7.385!
        Me.Discount1.Name = "Discount1"
        Me.Discount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Discount1.Text = "Discount"
        Me.Discount1.Top = 0!
        Me.Discount1.Width = 0.7499997!
        '
        'TaxCode1
        '
        Me.TaxCode1.CanGrow = False
        Me.TaxCode1.DataField = "TaxCode"
        Me.TaxCode1.Height = 0.15!
        Me.TaxCode1.Left = 8.209001!
        Me.TaxCode1.Name = "TaxCode1"
        Me.TaxCode1.Style = "color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mod" &
    "e: nowrap"
        Me.TaxCode1.Text = "TaxCode"
        Me.TaxCode1.Top = 0!
        Me.TaxCode1.Width = 0.686999!
        '
        'TaxAmount1
        '
        Me.TaxAmount1.CanGrow = False
        Me.TaxAmount1.DataField = "TaxAmount"
        Me.TaxAmount1.Height = 0.15!
        Me.TaxAmount1.Left = 8.949!
        Me.TaxAmount1.Name = "TaxAmount1"
        Me.TaxAmount1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.TaxAmount1.Text = "TaxAmount"
        Me.TaxAmount1.Top = 0!
        Me.TaxAmount1.Width = 0.687!
        '
        'LineTotal1
        '
        Me.LineTotal1.CanGrow = False
        Me.LineTotal1.DataField = "LineTotal"
        Me.LineTotal1.Height = 0.15!
        Me.LineTotal1.Left = 9.734!
        Me.LineTotal1.Name = "LineTotal1"
        Me.LineTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.LineTotal1.Text = "LineTotal"
        Me.LineTotal1.Top = 0!
        Me.LineTotal1.Width = 0.8639994!
        '
        'Unit1
        '
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.15!
        Me.Unit1.Left = 6.594!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 0!
        Me.Unit1.Width = 0.7290002!
        '
        'Price1
        '
        Me.Price1.CanGrow = False
        Me.Price1.DataField = "Price"
        Me.Price1.Height = 0.15!
        Me.Price1.Left = 5.823!
        Me.Price1.Name = "Price1"
        Me.Price1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mod" &
    "e: nowrap"
        Me.Price1.Text = "Price"
        Me.Price1.Top = 0!
        Me.Price1.Width = 0.719!
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 10.74!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mod" &
    "e: nowrap"
        Me.TextBox3.Text = "InvoiceDoc"
        Me.TextBox3.Top = 0!
        Me.TextBox3.Visible = False
        Me.TextBox3.Width = 0.2939999!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "IsbitDeleted"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 10.862!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mod" &
    "e: nowrap"
        Me.TextBox1.Text = "IsDel"
        Me.TextBox1.Top = 0!
        Me.TextBox1.Visible = False
        Me.TextBox1.Width = 0.2939997!
        '
        'Section1
        '
        Me.Section1.Height = 0.03819444!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1215278!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label8, Me.Label10, Me.Label11, Me.Label12, Me.Label7, Me.Label9})
        Me.Section2.Height = 0.7361111!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.083333!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Original "" + param:DocumentType + "" Documents "" + param:StartDate + "" to "" + pa" &
    "ram:FinishDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Original Invoice Documents [StartDate] to [FinishDate]"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 5.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 8.723001!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 1.875!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.167!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Line No"
        Me.Label1.Top = 0.536!
        Me.Label1.Width = 0.532!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.74!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Number"
        Me.Label2.Top = 0.536!
        Me.Label2.Width = 1.062!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.896!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Location"
        Me.Label3.Top = 0.536!
        Me.Label3.Width = 0.8430002!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.822!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Description"
        Me.Label4.Top = 0.536!
        Me.Label4.Width = 2.188!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.073!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.536!
        Me.Label5.Width = 0.6669998!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.594!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Unit"
        Me.Label6.Top = 0.536!
        Me.Label6.Width = 0.7290004!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.385!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Discount %"
        Me.Label8.Top = 0.536!
        Me.Label8.Width = 0.7499999!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.209001!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label10.Text = "Tax Code" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label10.Top = 0.536!
        Me.Label10.Width = 0.6869992!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 8.949!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label11.Text = "Tax Amount" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label11.Top = 0.536!
        Me.Label11.Width = 0.6870002!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 9.734!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label12.Text = "Line Total" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label12.Top = 0.536!
        Me.Label12.Width = 0.8640003!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 5.823!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Price"
        Me.Label7.Top = 0.536!
        Me.Label7.Width = 0.7189998!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.74!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label9.Text = "UID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label9.Top = 0.536!
        Me.Label9.Visible = False
        Me.Label9.Width = 0.294!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3020833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.062!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Obberen Software (Pty) Ltd® - ©2015 (www.obberen.example)"
        Me.Text14.Top = 0.13!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 3.302!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text9})
        Me.GroupHeaderSection1.DataField = "lngEntID"
        Me.GroupHeaderSection1.Height = 0.3963333!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text9
        '
        Me.Text9.Height = 0.298!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.083!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = resources.GetString("Text9.Text")
        Me.Text9.Top = 0.063!
        Me.Text9.Width = 7.666667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1})
        Me.GroupFooterSection1.Height = 0.08333334!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0.08333334!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0!
        Me.Line1.Width = 12.87467!
        Me.Line1.X1 = 0.08333334!
        Me.Line1.X2 = 12.958!
        Me.Line1.Y1 = 0!
        Me.Line1.Y2 = 0!
        '
        'DsOrigInv1
        '
        Me.DsOrigInv1.DataSetName = "dsOrigInv"
        Me.DsOrigInv1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DocumentType
        '
        Me.DocumentType.DefaultValue = ""
        Me.DocumentType.Key = "DocumentType"
        Me.DocumentType.Prompt = Nothing
        Me.DocumentType.PromptUser = False
        Me.DocumentType.QueryCreated = False
        Me.DocumentType.Tag = Nothing
        Me.DocumentType.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arOrigInv
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvDocDT"
        Me.DataSource = Me.DsOrigInv1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2781945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter, Me.DocumentType})
        Me.PrintWidth = 11.156!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-s" &
            "ize: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" &
            "d", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.LineNo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Part1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Discount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsOrigInv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents LineNo1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Part1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Public WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Discount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Price1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Public WithEvents DocumentType As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Public WithEvents DsOrigInv1 As dsOrigInv
    Public WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
