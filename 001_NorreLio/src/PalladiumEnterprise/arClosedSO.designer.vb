Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arClosedSO
    Inherits GrapeCity.ActiveReports.SectionReport

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the ActiveReports Designer
    'Do not modify the following code with the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arClosedSO))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.BuyQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtyRemaining1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Remain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GrandTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalGroup11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ClosedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsClosedSO1 = New NorreLio.PalladiumEnterprise.dsClosedSO()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyRemaining1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClosedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsClosedSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.BuyQty1, Me.QtyRemaining1, Me.PartNumber1, Me.Remain1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'BuyQty1
        '
        Me.BuyQty1.CanGrow = False
        Me.BuyQty1.DataField = "Qty"
        Me.BuyQty1.Height = 0.15!
        Me.BuyQty1.Left = 5.084!
        Me.BuyQty1.Name = "BuyQty1"
        Me.BuyQty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.BuyQty1.Text = "Qty"
        Me.BuyQty1.Top = 0.0!
        Me.BuyQty1.Width = 0.7280002!
        '
        'QtyRemaining1
        '
        Me.QtyRemaining1.CanGrow = False
        Me.QtyRemaining1.DataField = "QtyRemaining"
        Me.QtyRemaining1.Height = 0.15!
        Me.QtyRemaining1.Left = 5.854!
        Me.QtyRemaining1.Name = "QtyRemaining1"
        Me.QtyRemaining1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.QtyRemaining1.Text = "QtyRemaining"
        Me.QtyRemaining1.Top = 0.0!
        Me.QtyRemaining1.Width = 0.8330004!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.177!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: right"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 4.865!
        '
        'Remain1
        '
        Me.Remain1.CanGrow = False
        Me.Remain1.DataField = "Remain"
        Me.Remain1.Height = 0.15!
        Me.Remain1.Left = 6.74!
        Me.Remain1.Name = "Remain1"
        Me.Remain1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.Remain1.Text = "Remain"
        Me.Remain1.Top = 0.0!
        Me.Remain1.Width = 1.010417!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.GrandTotal1, Me.SumofRemain2})
        Me.Section4.Height = 0.35625!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1499444!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Sales Orders Closed with Value Remaining:"
        Me.Text1.Top = 0.147!
        Me.Text1.Width = 3.177!
        '
        'GrandTotal1
        '
        Me.GrandTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.GrandTotal1.CanGrow = False
        Me.GrandTotal1.Height = 0.15!
        Me.GrandTotal1.Left = 4.156!
        Me.GrandTotal1.Name = "GrandTotal1"
        Me.GrandTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.GrandTotal1.SummaryGroup = "Section1"
        Me.GrandTotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.GrandTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.GrandTotal1.Text = "{#GrandTotal}"
        Me.GrandTotal1.Top = 0.147!
        Me.GrandTotal1.Width = 0.8860002!
        '
        'SumofRemain2
        '
        Me.SumofRemain2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemain2.CanGrow = False
        Me.SumofRemain2.DataField = "Remain"
        Me.SumofRemain2.Height = 0.15!
        Me.SumofRemain2.Left = 6.74!
        Me.SumofRemain2.Name = "SumofRemain2"
        Me.SumofRemain2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumofRemain2.SummaryGroup = "Section1"
        Me.SumofRemain2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRemain2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemain2.Text = "Sum ({tblPendingPO.Remain})"
        Me.SumofRemain2.Top = 0.147!
        Me.SumofRemain2.Width = 1.010083!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.771!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-al" &
    "ign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.667!
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.08333334!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Lost Sales Orders Detail"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.666667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.09399986!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.656!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.479!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Closed Date"
        Me.Label1.Top = 0.571!
        Me.Label1.Width = 0.9690002!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.489!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.571!
        Me.Label2.Width = 0.7710003!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.312!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Required"
        Me.Label3.Top = 0.571!
        Me.Label3.Width = 0.7820003!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.156!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Total"
        Me.Label4.Top = 0.571!
        Me.Label4.Width = 0.8860002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.084!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Qty"
        Me.Label5.Top = 0.571!
        Me.Label5.Width = 0.7280002!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.854!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Qty Remaining"
        Me.Label6.Top = 0.5710001!
        Me.Label6.Width = 0.8330002!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.74!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Value Remaining"
        Me.Label7.Top = 0.571!
        Me.Label7.Width = 1.01!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.Text2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08299994!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08055556!
        Me.Text14.Width = 7.667!
        '
        'Text2
        '
        Me.Text2.Height = 0.1534722!
        Me.Text2.HyperLink = Nothing
        Me.Text2.Left = 0.083!
        Me.Text2.Name = "Text2"
        Me.Text2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text2.Text = "Printed On: " & Global.Microsoft.VisualBasic.ChrW(10) & "PrintDate" & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(10) & "PrintTime"
        Me.Text2.Top = 0.083!
        Me.Text2.Width = 7.667001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.2!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.15!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.05!
        Me.GroupNameName1.Width = 7.667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalGroup11, Me.SumofRemain1})
        Me.GroupFooterSection1.Height = 0.3951389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TotalGroup11
        '
        Me.TotalGroup11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalGroup11.CanGrow = False
        Me.TotalGroup11.Height = 0.15!
        Me.TotalGroup11.Left = 4.156!
        Me.TotalGroup11.Name = "TotalGroup11"
        Me.TotalGroup11.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.TotalGroup11.SummaryGroup = "GroupHeaderSection1"
        Me.TotalGroup11.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalGroup11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalGroup11.Text = "{#TotalGroup1}"
        Me.TotalGroup11.Top = 0.028!
        Me.TotalGroup11.Width = 0.8860002!
        '
        'SumofRemain1
        '
        Me.SumofRemain1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemain1.CanGrow = False
        Me.SumofRemain1.DataField = "Remain"
        Me.SumofRemain1.Height = 0.15!
        Me.SumofRemain1.Left = 6.74!
        Me.SumofRemain1.Name = "SumofRemain1"
        Me.SumofRemain1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumofRemain1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemain1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRemain1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemain1.Text = "Sum ({tblPendingPO.Remain}, {tblPendingPO.Name})"
        Me.SumofRemain1.Top = 0.028!
        Me.SumofRemain1.Width = 1.010083!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Required1, Me.Total1, Me.DocNumber1, Me.ClosedDate1})
        Me.GroupHeaderSection2.DataField = "DocNumber"
        Me.GroupHeaderSection2.Height = 0.1500001!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 2.489!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.7710001!
        '
        'Required1
        '
        Me.Required1.CanGrow = False
        Me.Required1.DataField = "Required"
        Me.Required1.Height = 0.15!
        Me.Required1.Left = 3.312!
        Me.Required1.Name = "Required1"
        Me.Required1.OutputFormat = resources.GetString("Required1.OutputFormat")
        Me.Required1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Required1.Text = "Required"
        Me.Required1.Top = 0.0!
        Me.Required1.Width = 0.7820003!
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.15!
        Me.Total1.Left = 4.156!
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mod" &
    "e: nowrap"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 0.0!
        Me.Total1.Width = 0.8860002!
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 0.1770833!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Width = 1.259917!
        '
        'ClosedDate1
        '
        Me.ClosedDate1.CanGrow = False
        Me.ClosedDate1.DataField = "ClosedDate"
        Me.ClosedDate1.Height = 0.15!
        Me.ClosedDate1.Left = 1.479!
        Me.ClosedDate1.Name = "ClosedDate1"
        Me.ClosedDate1.OutputFormat = resources.GetString("ClosedDate1.OutputFormat")
        Me.ClosedDate1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.ClosedDate1.Text = "ClosedDate"
        Me.ClosedDate1.Top = 0.0!
        Me.ClosedDate1.Width = 0.9690003!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1361111!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'DsClosedSO1
        '
        Me.DsClosedSO1.DataSetName = "dsClosedSO"
        Me.DsClosedSO1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arClosedSO
        '
        Me.MasterReport = False
        Me.DataMember = "tblClosedSO"
        Me.DataSource = Me.DsClosedSO1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh" &
            "t: normal; color: Black; text-align: left; vertical-align: top; ddo-char-set: 18" &
            "6; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weigh" &
            "t: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyRemaining1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalGroup11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClosedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsClosedSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents BuyQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyRemaining1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Remain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GrandTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TotalGroup11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ClosedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsClosedSO1 As NorreLio.PalladiumEnterprise.dsClosedSO
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
