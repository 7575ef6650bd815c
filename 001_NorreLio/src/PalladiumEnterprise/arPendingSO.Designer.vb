Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPendingSO
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingSO))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Remain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtyRemaining2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQtyOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalGroup11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsPendingSO1 = New NorreLio.PalladiumEnterprise.dsPendingSO()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Remain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyRemaining2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQtyOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalGroup11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingSO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Remain2, Me.QtyRemaining2, Me.Qty1, Me.PartDesc1, Me.PartNumber2, Me.txtQtyOnHand1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Remain2
        '
        Me.Remain2.CanGrow = False
        Me.Remain2.DataField = "Remain"
        Me.Remain2.Height = 0.15!
        Me.Remain2.Left = 6.734!
        Me.Remain2.Name = "Remain2"
        Me.Remain2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.Remain2.Text = "Remain"
        Me.Remain2.Top = 0.0!
        Me.Remain2.Width = 1.016!
        '
        'QtyRemaining2
        '
        Me.QtyRemaining2.CanGrow = False
        Me.QtyRemaining2.DataField = "QtyRemaining"
        Me.QtyRemaining2.Height = 0.15!
        Me.QtyRemaining2.Left = 5.767!
        Me.QtyRemaining2.Name = "QtyRemaining2"
        Me.QtyRemaining2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.QtyRemaining2.Text = "QtyRemaining"
        Me.QtyRemaining2.Top = 0.0!
        Me.QtyRemaining2.Width = 0.9170005!
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "Qty"
        Me.Qty1.Height = 0.15!
        Me.Qty1.Left = 4.978!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0.0!
        Me.Qty1.Width = 0.7390003!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 1.583!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 2.594!
        '
        'PartNumber2
        '
        Me.PartNumber2.DataField = "PartNumber"
        Me.PartNumber2.Height = 0.15!
        Me.PartNumber2.Left = 0.125!
        Me.PartNumber2.Name = "PartNumber2"
        Me.PartNumber2.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber2.Text = "PartNumber"
        Me.PartNumber2.Top = 0.0!
        Me.PartNumber2.Width = 1.396!
        '
        'txtQtyOnHand1
        '
        Me.txtQtyOnHand1.DataField = "QtyOnHand"
        Me.txtQtyOnHand1.Height = 0.15!
        Me.txtQtyOnHand1.Left = 4.219!
        Me.txtQtyOnHand1.Name = "txtQtyOnHand1"
        Me.txtQtyOnHand1.Style = "text-align: right"
        Me.txtQtyOnHand1.Text = "txtQtyOnHand1"
        Me.txtQtyOnHand1.Top = 0.0!
        Me.txtQtyOnHand1.Width = 0.7089996!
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
        Me.Text1.Height = 0.15!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.042!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Sales Orders Outstanding:"
        Me.Text1.Top = 0.158!
        Me.Text1.Width = 2.25!
        '
        'GrandTotal1
        '
        Me.GrandTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.GrandTotal1.CanGrow = False
        Me.GrandTotal1.DistinctField = "DocNumber"
        Me.GrandTotal1.Height = 0.15!
        Me.GrandTotal1.Left = 3.083!
        Me.GrandTotal1.Name = "GrandTotal1"
        Me.GrandTotal1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.GrandTotal1.Text = "{#GrandTotal}"
        Me.GrandTotal1.Top = 0.158!
        Me.GrandTotal1.Width = 1.09375!
        '
        'SumofRemain2
        '
        Me.SumofRemain2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofRemain2.CanGrow = False
        Me.SumofRemain2.DataField = "Remain"
        Me.SumofRemain2.Height = 0.15!
        Me.SumofRemain2.Left = 6.734!
        Me.SumofRemain2.Name = "SumofRemain2"
        Me.SumofRemain2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.SumofRemain2.SummaryGroup = "Section1"
        Me.SumofRemain2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRemain2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemain2.Text = "Sum ({tblPendingSO.Remain})"
        Me.SumofRemain2.Top = 0.158!
        Me.SumofRemain2.Width = 1.016!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text12, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.757!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.042!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.708001!
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.042!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Open Sales Orders Detail"
        Me.Text12.Top = 0.333!
        Me.Text12.Width = 7.708!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.04199982!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.708001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.583!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.557!
        Me.Label1.Width = 0.709!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.333!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Required"
        Me.Label2.Top = 0.557!
        Me.Label2.Width = 0.709!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.083!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Total (Excl)"
        Me.Label3.Top = 0.557!
        Me.Label3.Width = 1.094!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.978!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Qty"
        Me.Label4.Top = 0.557!
        Me.Label4.Width = 0.7390005!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.767!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Open Qty"
        Me.Label5.Top = 0.557!
        Me.Label5.Width = 0.9170004!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.734!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Open Value (Excl)"
        Me.Label6.Top = 0.557!
        Me.Label6.Width = 1.016!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.219!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "On Hand"
        Me.Label7.Top = 0.5570001!
        Me.Label7.Width = 0.7090001!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.042!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08400001!
        Me.ReportInfo2.Width = 7.708!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.04200006!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.Text14.Top = 0.08402777!
        Me.Text14.Width = 7.708!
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
        Me.GroupNameName1.Left = 0.042!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.05!
        Me.GroupNameName1.Width = 7.708001!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalGroup11, Me.SumofRemain1})
        Me.GroupFooterSection1.Height = 0.2284722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TotalGroup11
        '
        Me.TotalGroup11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalGroup11.CanGrow = False
        Me.TotalGroup11.DistinctField = "DocNumber"
        Me.TotalGroup11.Height = 0.15!
        Me.TotalGroup11.Left = 3.083!
        Me.TotalGroup11.Name = "TotalGroup11"
        Me.TotalGroup11.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.TotalGroup11.Text = "{#TotalGroup1}"
        Me.TotalGroup11.Top = 0.028!
        Me.TotalGroup11.Width = 1.09375!
        '
        'SumofRemain1
        '
        Me.SumofRemain1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemain1.CanGrow = False
        Me.SumofRemain1.DataField = "Remain"
        Me.SumofRemain1.Height = 0.15!
        Me.SumofRemain1.Left = 6.734!
        Me.SumofRemain1.Name = "SumofRemain1"
        Me.SumofRemain1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" & _
    "de: nowrap"
        Me.SumofRemain1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemain1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRemain1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemain1.Text = "Sum ({tblPendingSO.Remain}, {tblPendingSO.Name})"
        Me.SumofRemain1.Top = 0.028!
        Me.SumofRemain1.Width = 1.016!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDocNumber1, Me.Date2, Me.Required2, Me.Total2})
        Me.GroupHeaderSection2.DataField = "DocNumber"
        Me.GroupHeaderSection2.Height = 0.15!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameDocNumber1
        '
        Me.GroupNameDocNumber1.DataField = "DocNumber"
        Me.GroupNameDocNumber1.Height = 0.15!
        Me.GroupNameDocNumber1.Left = 0.125!
        Me.GroupNameDocNumber1.Name = "GroupNameDocNumber1"
        Me.GroupNameDocNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameDocNumber1.Text = "GroupName DocNumber"
        Me.GroupNameDocNumber1.Top = 0.0!
        Me.GroupNameDocNumber1.Width = 1.396!
        '
        'Date2
        '
        Me.Date2.CanGrow = False
        Me.Date2.DataField = "Date"
        Me.Date2.Height = 0.15!
        Me.Date2.Left = 1.583333!
        Me.Date2.Name = "Date2"
        Me.Date2.OutputFormat = resources.GetString("Date2.OutputFormat")
        Me.Date2.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Date2.Text = "Date"
        Me.Date2.Top = 0.0!
        Me.Date2.Width = 0.7083333!
        '
        'Required2
        '
        Me.Required2.CanGrow = False
        Me.Required2.DataField = "Required"
        Me.Required2.Height = 0.15!
        Me.Required2.Left = 2.333333!
        Me.Required2.Name = "Required2"
        Me.Required2.OutputFormat = resources.GetString("Required2.OutputFormat")
        Me.Required2.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Required2.Text = "Required"
        Me.Required2.Top = 0.0!
        Me.Required2.Width = 0.7083333!
        '
        'Total2
        '
        Me.Total2.CanGrow = False
        Me.Total2.DataField = "Total"
        Me.Total2.Height = 0.15!
        Me.Total2.Left = 3.083333!
        Me.Total2.Name = "Total2"
        Me.Total2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode" & _
    ": nowrap"
        Me.Total2.Text = "Total"
        Me.Total2.Top = 0.0!
        Me.Total2.Width = 1.09375!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1597222!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'DsPendingSO1
        '
        Me.DsPendingSO1.DataSetName = "dsPendingSO"
        Me.DsPendingSO1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arPendingSO
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingSO"
        Me.DataSource = Me.DsPendingSO1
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-" & _
            "size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Remain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyRemaining2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQtyOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalGroup11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingSO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Remain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyRemaining2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GrandTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TotalGroup11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameDocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsPendingSO1 As NorreLio.PalladiumEnterprise.dsPendingSO
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents txtQtyOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
