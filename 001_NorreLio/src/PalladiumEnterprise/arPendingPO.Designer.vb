Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPendingPO
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPendingPO))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BuyQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BuyUnit2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.QtyRemaining2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Remain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GrandTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalGr11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofRemain1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsPendingPO1 = New NorreLio.PalladiumEnterprise.dsPendingPO()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyUnit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyRemaining2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalGr11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPendingPO1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber2, Me.PartDesc1, Me.BuyQty1, Me.BuyUnit2, Me.QtyRemaining2, Me.Remain2})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber2
        '
        Me.PartNumber2.DataField = "PartNumber"
        Me.PartNumber2.Height = 0.1534722!
        Me.PartNumber2.Left = 0.25!
        Me.PartNumber2.Name = "PartNumber2"
        Me.PartNumber2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber2.Text = "PartNumber"
        Me.PartNumber2.Top = 0.0!
        Me.PartNumber2.Width = 1.281!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.1534722!
        Me.PartDesc1.Left = 1.583!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 2.865!
        '
        'BuyQty1
        '
        Me.BuyQty1.CanGrow = False
        Me.BuyQty1.DataField = "BuyQty"
        Me.BuyQty1.Height = 0.1534722!
        Me.BuyQty1.Left = 4.5!
        Me.BuyQty1.Name = "BuyQty1"
        Me.BuyQty1.OutputFormat = resources.GetString("BuyQty1.OutputFormat")
        Me.BuyQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.BuyQty1.Text = "BuyQty"
        Me.BuyQty1.Top = 0.0!
        Me.BuyQty1.Width = 0.7916667!
        '
        'BuyUnit2
        '
        Me.BuyUnit2.DataField = "BuyUnit"
        Me.BuyUnit2.Height = 0.1534722!
        Me.BuyUnit2.Left = 5.333333!
        Me.BuyUnit2.Name = "BuyUnit2"
        Me.BuyUnit2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.BuyUnit2.Text = "BuyUnit"
        Me.BuyUnit2.Top = 0.0!
        Me.BuyUnit2.Width = 0.5306675!
        '
        'QtyRemaining2
        '
        Me.QtyRemaining2.CanGrow = False
        Me.QtyRemaining2.DataField = "QtyRemaining"
        Me.QtyRemaining2.Height = 0.1534722!
        Me.QtyRemaining2.Left = 5.905!
        Me.QtyRemaining2.Name = "QtyRemaining2"
        Me.QtyRemaining2.OutputFormat = resources.GetString("QtyRemaining2.OutputFormat")
        Me.QtyRemaining2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.QtyRemaining2.Text = "QtyRemaining"
        Me.QtyRemaining2.Top = 0.0!
        Me.QtyRemaining2.Width = 0.8750005!
        '
        'Remain2
        '
        Me.Remain2.CanGrow = False
        Me.Remain2.DataField = "Remain"
        Me.Remain2.Height = 0.1534722!
        Me.Remain2.Left = 6.833!
        Me.Remain2.Name = "Remain2"
        Me.Remain2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Remain2.Text = "Remain"
        Me.Remain2.Top = 0.0!
        Me.Remain2.Width = 0.9170003!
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
        Me.Text1.Height = 0.1569444!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.062!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Purchase Orders Outstanding:"
        Me.Text1.Top = 0.1583333!
        Me.Text1.Width = 7.687!
        '
        'GrandTotal1
        '
        Me.GrandTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.GrandTotal1.CanGrow = False
        Me.GrandTotal1.Height = 0.1808055!
        Me.GrandTotal1.Left = 3.083!
        Me.GrandTotal1.Name = "GrandTotal1"
        Me.GrandTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; verti" &
    "cal-align: bottom; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.GrandTotal1.Text = "{#GrandTotal}"
        Me.GrandTotal1.Top = 0.106!
        Me.GrandTotal1.Width = 1.365!
        '
        'SumofRemain2
        '
        Me.SumofRemain2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRemain2.CanGrow = False
        Me.SumofRemain2.DataField = "Remain"
        Me.SumofRemain2.Height = 0.1808055!
        Me.SumofRemain2.Left = 6.833!
        Me.SumofRemain2.Name = "SumofRemain2"
        Me.SumofRemain2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; verti" &
    "cal-align: bottom; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRemain2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRemain2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofRemain2.Text = "Sum Remaining"
        Me.SumofRemain2.Top = 0.106!
        Me.SumofRemain2.Width = 0.9170003!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.CoName1, Me.ReportInfo1, Me.TextBox1, Me.ReportInfo2, Me.Label2, Me.Label3, Me.Label9, Me.Label10, Me.Label1, Me.Label4, Me.Label5})
        Me.Section2.Height = 0.8431667!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.083!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Pending Purchase Orders Detail"
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.667!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 7.646!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.083!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.666333!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.DataField = "=param:CoName"
        Me.TextBox1.Height = 0.2291667!
        Me.TextBox1.Left = 0.083!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.TextBox1.Text = "Company Name"
        Me.TextBox1.Top = 0.0!
        Me.TextBox1.Width = 7.667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "text-align: right"
        Me.ReportInfo2.Top = 0.0!
        Me.ReportInfo2.Width = 7.667!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.583!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "vertical-align: bottom"
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.589!
        Me.Label2.Width = 0.6039999!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.25!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: left; vertical-align: bottom"
        Me.Label3.Text = "Required"
        Me.Label3.Top = 0.589!
        Me.Label3.Width = 0.7920001!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 3.083!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label9.Text = "Total "
        Me.Label9.Top = 0.589!
        Me.Label9.Width = 1.365!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.833!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label10.Text = "Value Remaining"
        Me.Label10.Top = 0.589!
        Me.Label10.Width = 0.9170004!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.2!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.5!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label1.Text = "Buy Qty"
        Me.Label1.Top = 0.589!
        Me.Label1.Width = 0.7920005!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.333!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: left; vertical-align: bottom"
        Me.Label4.Text = "Buy Unit"
        Me.Label4.Top = 0.589!
        Me.Label4.Width = 0.5310002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.905!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; vertical-align: bottom; white-space: nowrap; ddo-wrap-mode: n" &
    "owrap"
        Me.Label5.Text = "Qty Remaining"
        Me.Label5.Top = 0.589!
        Me.Label5.Width = 0.8750005!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo3})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.06200004!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08402777!
        Me.Text14.Width = 7.688001!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo3.Height = 0.2!
        Me.ReportInfo3.Left = 0.062!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = "vertical-align: bottom"
        Me.ReportInfo3.Top = 0.037!
        Me.ReportInfo3.Width = 7.687!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.1638889!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.1597222!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.035!
        Me.GroupNameName1.Width = 7.666!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalGr11, Me.SumofRemain1})
        Me.GroupFooterSection1.Height = 0.2597222!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TotalGr11
        '
        Me.TotalGr11.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalGr11.CanGrow = False
        Me.TotalGr11.Height = 0.1812222!
        Me.TotalGr11.Left = 3.083!
        Me.TotalGr11.Name = "TotalGr11"
        Me.TotalGr11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalGr11.Text = "Sum Total"
        Me.TotalGr11.Top = 0.02777778!
        Me.TotalGr11.Width = 1.365!
        '
        'SumofRemain1
        '
        Me.SumofRemain1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofRemain1.CanGrow = False
        Me.SumofRemain1.DataField = "Remain"
        Me.SumofRemain1.Height = 0.1812222!
        Me.SumofRemain1.Left = 6.833!
        Me.SumofRemain1.Name = "SumofRemain1"
        Me.SumofRemain1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRemain1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofRemain1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofRemain1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRemain1.Text = "Sum Remaining"
        Me.SumofRemain1.Top = 0.02777778!
        Me.SumofRemain1.Width = 0.9160004!
        '
        'DsPendingPO1
        '
        Me.DsPendingPO1.DataSetName = "dsPendingPO"
        Me.DsPendingPO1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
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
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDocNumber1, Me.Date1, Me.Required2, Me.Total2})
        Me.GroupHeaderSection2.DataField = "DocNumber"
        Me.GroupHeaderSection2.Height = 0.1805556!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameDocNumber1
        '
        Me.GroupNameDocNumber1.DataField = "DocNumber"
        Me.GroupNameDocNumber1.Height = 0.1534722!
        Me.GroupNameDocNumber1.Left = 0.083!
        Me.GroupNameDocNumber1.Name = "GroupNameDocNumber1"
        Me.GroupNameDocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameDocNumber1.Text = "GroupName DocNumber"
        Me.GroupNameDocNumber1.Top = 0.0!
        Me.GroupNameDocNumber1.Width = 1.448!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1534722!
        Me.Date1.Left = 1.583333!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.6041667!
        '
        'Required2
        '
        Me.Required2.CanGrow = False
        Me.Required2.DataField = "Required"
        Me.Required2.Height = 0.1534722!
        Me.Required2.Left = 2.25!
        Me.Required2.Name = "Required2"
        Me.Required2.OutputFormat = resources.GetString("Required2.OutputFormat")
        Me.Required2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Required2.Text = "Required"
        Me.Required2.Top = 0.0!
        Me.Required2.Width = 0.7916667!
        '
        'Total2
        '
        Me.Total2.CanGrow = False
        Me.Total2.DataField = "Total"
        Me.Total2.Height = 0.1534722!
        Me.Total2.Left = 3.083333!
        Me.Total2.Name = "Total2"
        Me.Total2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Total2.Text = "Total"
        Me.Total2.Top = 0.0!
        Me.Total2.Width = 1.364668!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.0!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'arPendingPO
        '
        Me.MasterReport = False
        Me.DataMember = "tblPendingPO"
        Me.DataSource = Me.DsPendingPO1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.DecimalPlaces, Me.ReportFooter, Me.CoName})
        Me.PrintWidth = 7.792!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" &
            "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyUnit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyRemaining2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalGr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRemain1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPendingPO1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyUnit2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyRemaining2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Remain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GrandTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TotalGr11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRemain1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsPendingPO1 As NorreLio.PalladiumEnterprise.dsPendingPO
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameDocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
End Class
End Namespace
