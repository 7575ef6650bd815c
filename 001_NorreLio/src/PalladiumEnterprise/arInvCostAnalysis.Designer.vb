Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvCostAnalysis
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvCostAnalysis))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Number1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Value3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Company1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumTotal3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.totalOnHand = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader4 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter4 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.scValueSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.acValueSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lrcUnitCostSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lrcValueSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.scUnitCostSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.acUnitCostSum = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.sumOnHand = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsInvCostAnalysis1 = New NorreLio.PalladiumEnterprise.dsInvCostAnalysis()
        CType(Me.Number1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Company1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.SumTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumTotal3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.totalOnHand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scValueSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.acValueSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lrcUnitCostSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lrcValueSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scUnitCostSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.acUnitCostSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sumOnHand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvCostAnalysis1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.15625!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Number1, Me.description1, Me.OnHand1, Me.UnitCost1, Me.Value1, Me.UnitCost2, Me.Value2, Me.UnitCost3, Me.Value3})
        Me.Detail1.Height = 0.177!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'Number1
        '
        Me.Number1.DataField = "Number"
        Me.Number1.Height = 0.158!
        Me.Number1.Left = 0.0!
        Me.Number1.Name = "Number1"
        Me.Number1.Style = "background-color: White; font-size: 8pt; ddo-char-set: 1"
        Me.Number1.Text = "Number"
        Me.Number1.Top = 0.0!
        Me.Number1.Width = 0.9580001!
        '
        'description1
        '
        Me.description1.DataField = "Description"
        Me.description1.Height = 0.158!
        Me.description1.Left = 1.01!
        Me.description1.Name = "description1"
        Me.description1.Style = "background-color: White; font-size: 8pt; ddo-char-set: 1"
        Me.description1.Text = "Description"
        Me.description1.Top = 0.0!
        Me.description1.Width = 1.364!
        '
        'OnHand1
        '
        Me.OnHand1.DataField = "OnHand"
        Me.OnHand1.Height = 0.158!
        Me.OnHand1.Left = 2.429!
        Me.OnHand1.Name = "OnHand1"
        Me.OnHand1.OutputFormat = resources.GetString("OnHand1.OutputFormat")
        Me.OnHand1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.OnHand1.Text = "On Hand"
        Me.OnHand1.Top = 0.0!
        Me.OnHand1.Width = 0.813!
        '
        'UnitCost1
        '
        Me.UnitCost1.DataField = "acUnitCost"
        Me.UnitCost1.Height = 0.158!
        Me.UnitCost1.Left = 3.242!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.OutputFormat = resources.GetString("UnitCost1.OutputFormat")
        Me.UnitCost1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.UnitCost1.Text = "Unit Cost"
        Me.UnitCost1.Top = 0.0!
        Me.UnitCost1.Width = 0.6880003!
        '
        'Value1
        '
        Me.Value1.DataField = "acValue"
        Me.Value1.Height = 0.158!
        Me.Value1.Left = 3.929!
        Me.Value1.Name = "Value1"
        Me.Value1.OutputFormat = resources.GetString("Value1.OutputFormat")
        Me.Value1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Value1.Text = "Value"
        Me.Value1.Top = 0.0!
        Me.Value1.Width = 0.8539999!
        '
        'UnitCost2
        '
        Me.UnitCost2.DataField = "lrcUnitCost"
        Me.UnitCost2.Height = 0.158!
        Me.UnitCost2.Left = 4.783001!
        Me.UnitCost2.Name = "UnitCost2"
        Me.UnitCost2.OutputFormat = resources.GetString("UnitCost2.OutputFormat")
        Me.UnitCost2.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.UnitCost2.Text = "Uni Cost"
        Me.UnitCost2.Top = 0.0!
        Me.UnitCost2.Width = 0.6879997!
        '
        'Value2
        '
        Me.Value2.DataField = "lrcValue"
        Me.Value2.Height = 0.158!
        Me.Value2.Left = 5.471!
        Me.Value2.Name = "Value2"
        Me.Value2.OutputFormat = resources.GetString("Value2.OutputFormat")
        Me.Value2.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Value2.Text = "Value"
        Me.Value2.Top = 0.0!
        Me.Value2.Width = 0.8540015!
        '
        'UnitCost3
        '
        Me.UnitCost3.DataField = "scUnitCost"
        Me.UnitCost3.Height = 0.158!
        Me.UnitCost3.Left = 6.324999!
        Me.UnitCost3.Name = "UnitCost3"
        Me.UnitCost3.OutputFormat = resources.GetString("UnitCost3.OutputFormat")
        Me.UnitCost3.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.UnitCost3.Text = "Unit Cost"
        Me.UnitCost3.Top = 0.0!
        Me.UnitCost3.Width = 0.6970005!
        '
        'Value3
        '
        Me.Value3.DataField = "scValue"
        Me.Value3.Height = 0.158!
        Me.Value3.Left = 7.022!
        Me.Value3.Name = "Value3"
        Me.Value3.OutputFormat = resources.GetString("Value3.OutputFormat")
        Me.Value3.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Value3.Text = "Value"
        Me.Value3.Top = 0.0!
        Me.Value3.Width = 0.908!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.PageFooter1.Height = 0.245!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.0!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" & _
            "t-align: right"
        Me.Text14.Text = "Powered by Northwind Reporting (Pty) Ltd® - ©2017 (www.northwind-reporting.example)"
        Me.Text14.Top = 0.08400001!
        Me.Text14.Width = 7.93!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.161!
        Me.ReportInfo2.Left = 4.768372E-07!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.SummaryGroup = "GroupHeader1"
        Me.ReportInfo2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.ReportInfo2.Top = 0.08400001!
        Me.ReportInfo2.Width = 7.93!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo1, Me.Company1, Me.TextBox1})
        Me.GroupHeader1.Height = 0.53125!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.146!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.ReportInfo1.SummaryGroup = "GroupHeader1"
        Me.ReportInfo1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.93!
        '
        'Company1
        '
        Me.Company1.DataField = "param:CoName"
        Me.Company1.Height = 0.248!
        Me.Company1.Left = 0.0!
        Me.Company1.Name = "Company1"
        Me.Company1.Style = "background-color: White; font-size: 14pt; font-weight: bold; ddo-char-set: 1"
        Me.Company1.Text = "Company Name"
        Me.Company1.Top = 0.0!
        Me.Company1.Width = 7.93!
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0.0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "background-color: White; font-size: 8pt; font-weight: normal; ddo-char-set: 1"
        Me.TextBox1.Text = "Inventory Cost Analysis Report"
        Me.TextBox1.Top = 0.248!
        Me.TextBox1.Width = 7.93!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label1, Me.Label2, Me.Label3})
        Me.GroupHeader2.Height = 0.169!
        Me.GroupHeader2.Name = "GroupHeader2"
        Me.GroupHeader2.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPageIncludeNoDetail
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.169!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.783001!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.Label1.Text = "Last Received Cost"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 1.542!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.169!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.324999!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.Label2.Text = "Standard Cost"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 1.605002!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.169!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.242!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.Label3.Text = "Average Cost"
        Me.Label3.Top = 0.0!
        Me.Label3.Width = 1.541!
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Height = 0.0!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'CoName
        '
        Me.CoName.DefaultValue = "Company"
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GroupHeader3
        '
        Me.GroupHeader3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12})
        Me.GroupHeader3.Height = 0.219!
        Me.GroupHeader3.Name = "GroupHeader3"
        Me.GroupHeader3.RepeatStyle = GrapeCity.ActiveReports.SectionReportModel.RepeatStyle.OnPageIncludeNoDetail
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.2!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label4.Text = "Number"
        Me.Label4.Top = 0.0!
        Me.Label4.Width = 0.9580001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.2!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.01!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label5.Text = "Description"
        Me.Label5.Top = 0.0!
        Me.Label5.Width = 1.364!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.2!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 2.429!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label6.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label6.Text = "On Hand"
        Me.Label6.Top = 0.0!
        Me.Label6.Width = 0.813!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.2!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.242!
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label7.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label7.Text = "Unit Cost"
        Me.Label7.Top = 0.0!
        Me.Label7.Width = 0.688!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.2!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.929!
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label8.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label8.Text = "Value"
        Me.Label8.Top = 0.0!
        Me.Label8.Width = 0.854!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.2!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 4.783001!
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label9.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label9.Text = "Unit Cost"
        Me.Label9.Top = 0.0!
        Me.Label9.Width = 0.6879997!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.2!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 5.471001!
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label10.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label10.Text = "Value"
        Me.Label10.Top = 0.0!
        Me.Label10.Width = 0.8540006!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.2!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 6.324999!
        Me.Label11.Name = "Label11"
        Me.Label11.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label11.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label11.Text = "Unit Cost"
        Me.Label11.Top = 0.0!
        Me.Label11.Width = 0.697!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.2!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 7.022!
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 2, 0)
        Me.Label12.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.Label12.Text = "Value"
        Me.Label12.Top = 0.0!
        Me.Label12.Width = 0.908!
        '
        'GroupFooter3
        '
        Me.GroupFooter3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumTotal1, Me.SumTotal2, Me.SumTotal3, Me.totalOnHand})
        Me.GroupFooter3.Height = 0.3437501!
        Me.GroupFooter3.Name = "GroupFooter3"
        '
        'SumTotal1
        '
        Me.SumTotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumTotal1.DataField = "acValue"
        Me.SumTotal1.Height = 0.127!
        Me.SumTotal1.Left = 3.929!
        Me.SumTotal1.Name = "SumTotal1"
        Me.SumTotal1.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1; ddo-" & _
            "shrink-to-fit: none"
        Me.SumTotal1.SummaryGroup = "GroupHeader4"
        Me.SumTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumTotal1.Text = "Sum(tblInvCostAnalysis.acValue)"
        Me.SumTotal1.Top = 0.206!
        Me.SumTotal1.Width = 0.8539999!
        '
        'SumTotal2
        '
        Me.SumTotal2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumTotal2.DataField = "lrcValue"
        Me.SumTotal2.Height = 0.127!
        Me.SumTotal2.Left = 5.471!
        Me.SumTotal2.Name = "SumTotal2"
        Me.SumTotal2.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.SumTotal2.SummaryGroup = "GroupHeader4"
        Me.SumTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumTotal2.Text = "Sum(tblInvCostAnalysis.lrcValue)"
        Me.SumTotal2.Top = 0.206!
        Me.SumTotal2.Width = 0.8539996!
        '
        'SumTotal3
        '
        Me.SumTotal3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumTotal3.DataField = "scValue"
        Me.SumTotal3.Height = 0.127!
        Me.SumTotal3.Left = 7.022!
        Me.SumTotal3.Name = "SumTotal3"
        Me.SumTotal3.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.SumTotal3.SummaryGroup = "GroupHeader4"
        Me.SumTotal3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumTotal3.Text = "Sum(tblInvCostAnalysis.scValue)"
        Me.SumTotal3.Top = 0.206!
        Me.SumTotal3.Width = 0.907999!
        '
        'totalOnHand
        '
        Me.totalOnHand.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.totalOnHand.DataField = "OnHand"
        Me.totalOnHand.Height = 0.127!
        Me.totalOnHand.Left = 2.429!
        Me.totalOnHand.Name = "totalOnHand"
        Me.totalOnHand.OutputFormat = resources.GetString("totalOnHand.OutputFormat")
        Me.totalOnHand.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.totalOnHand.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.totalOnHand.Text = "Sum({tblInvCostAnalysis.OnHand})"
        Me.totalOnHand.Top = 0.206!
        Me.totalOnHand.Width = 0.813!
        '
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.Date
        '
        'GroupHeader4
        '
        Me.GroupHeader4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2})
        Me.GroupHeader4.DataField = "Grouping"
        Me.GroupHeader4.Height = 0.1895833!
        Me.GroupHeader4.Name = "GroupHeader4"
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "Grouping"
        Me.TextBox2.Height = 0.169!
        Me.TextBox2.Left = 0.0!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "background-color: White; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.TextBox2.Text = "GroupName Grouping"
        Me.TextBox2.Top = 0.0!
        Me.TextBox2.Width = 7.93!
        '
        'GroupFooter4
        '
        Me.GroupFooter4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.scValueSum, Me.acValueSum, Me.lrcUnitCostSum, Me.lrcValueSum, Me.scUnitCostSum, Me.acUnitCostSum, Me.sumOnHand})
        Me.GroupFooter4.Height = 0.1479167!
        Me.GroupFooter4.Name = "GroupFooter4"
        '
        'scValueSum
        '
        Me.scValueSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.scValueSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.scValueSum.DataField = "scValue"
        Me.scValueSum.Height = 0.127!
        Me.scValueSum.Left = 7.022!
        Me.scValueSum.Name = "scValueSum"
        Me.scValueSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.scValueSum.SummaryGroup = "GroupHeader4"
        Me.scValueSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.scValueSum.Text = "Sum(tblInvCostAnalysis.scValue)"
        Me.scValueSum.Top = 0.0!
        Me.scValueSum.Width = 0.907999!
        '
        'acValueSum
        '
        Me.acValueSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.acValueSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.acValueSum.DataField = "acValue"
        Me.acValueSum.Height = 0.127!
        Me.acValueSum.Left = 3.929!
        Me.acValueSum.Name = "acValueSum"
        Me.acValueSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1; ddo-" & _
            "shrink-to-fit: none"
        Me.acValueSum.SummaryGroup = "GroupHeader4"
        Me.acValueSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.acValueSum.Text = "Sum(tblInvCostAnalysis.acValue)"
        Me.acValueSum.Top = 0.0!
        Me.acValueSum.Width = 0.8539999!
        '
        'lrcUnitCostSum
        '
        Me.lrcUnitCostSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lrcUnitCostSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lrcUnitCostSum.DataField = "lrcUnitCost"
        Me.lrcUnitCostSum.Height = 0.127!
        Me.lrcUnitCostSum.Left = 4.783!
        Me.lrcUnitCostSum.Name = "lrcUnitCostSum"
        Me.lrcUnitCostSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lrcUnitCostSum.SummaryGroup = "GroupHeader4"
        Me.lrcUnitCostSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.lrcUnitCostSum.Text = "Sum(tblInvCostAnalysis.lrcUnitCost)"
        Me.lrcUnitCostSum.Top = 0.0!
        Me.lrcUnitCostSum.Width = 0.6880016!
        '
        'lrcValueSum
        '
        Me.lrcValueSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lrcValueSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.lrcValueSum.DataField = "lrcValue"
        Me.lrcValueSum.Height = 0.127!
        Me.lrcValueSum.Left = 5.471!
        Me.lrcValueSum.Name = "lrcValueSum"
        Me.lrcValueSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lrcValueSum.SummaryGroup = "GroupHeader4"
        Me.lrcValueSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.lrcValueSum.Text = "Sum(tblInvCostAnalysis.lrcValue)"
        Me.lrcValueSum.Top = 0.0!
        Me.lrcValueSum.Width = 0.8539996!
        '
        'scUnitCostSum
        '
        Me.scUnitCostSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.scUnitCostSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.scUnitCostSum.DataField = "scUnitCost"
        Me.scUnitCostSum.Height = 0.127!
        Me.scUnitCostSum.Left = 6.325!
        Me.scUnitCostSum.Name = "scUnitCostSum"
        Me.scUnitCostSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.scUnitCostSum.SummaryGroup = "GroupHeader4"
        Me.scUnitCostSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.scUnitCostSum.Text = "Sum(tblInvCostAnalysis.scUnitCost)"
        Me.scUnitCostSum.Top = 0.0!
        Me.scUnitCostSum.Width = 0.697001!
        '
        'acUnitCostSum
        '
        Me.acUnitCostSum.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.acUnitCostSum.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.acUnitCostSum.DataField = "acUnitCost"
        Me.acUnitCostSum.Height = 0.127!
        Me.acUnitCostSum.Left = 3.242!
        Me.acUnitCostSum.Name = "acUnitCostSum"
        Me.acUnitCostSum.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.acUnitCostSum.SummaryGroup = "GroupHeader4"
        Me.acUnitCostSum.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.acUnitCostSum.Text = "Sum({tblInvCostAnalysis.acUnitCost})"
        Me.acUnitCostSum.Top = 0.0!
        Me.acUnitCostSum.Width = 0.688!
        '
        'sumOnHand
        '
        Me.sumOnHand.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.sumOnHand.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.sumOnHand.DataField = "OnHand"
        Me.sumOnHand.Height = 0.127!
        Me.sumOnHand.Left = 2.429!
        Me.sumOnHand.Name = "sumOnHand"
        Me.sumOnHand.OutputFormat = resources.GetString("sumOnHand.OutputFormat")
        Me.sumOnHand.Style = "background-color: White; font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.sumOnHand.SummaryGroup = "GroupHeader4"
        Me.sumOnHand.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.sumOnHand.Text = "Sum({tblInvCostAnalysis.OnHand})"
        Me.sumOnHand.Top = 0.0!
        Me.sumOnHand.Width = 0.813!
        '
        'DsInvCostAnalysis1
        '
        Me.DsInvCostAnalysis1.DataSetName = "dsInvCostAnalysis"
        Me.DsInvCostAnalysis1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvCostAnalysis
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvCostAnalysis"
        Me.DataSource = Me.DsInvCostAnalysis1
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.17!
        Me.PageSettings.Margins.Right = 0.17!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate})
        Me.PrintWidth = 7.939!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.GroupHeader3)
        Me.Sections.Add(Me.GroupHeader4)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter4)
        Me.Sections.Add(Me.GroupFooter3)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Number1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Company1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.SumTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumTotal3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.totalOnHand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scValueSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.acValueSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lrcUnitCostSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lrcValueSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scUnitCostSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.acUnitCostSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sumOnHand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvCostAnalysis1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Company1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeader3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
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
    Private WithEvents Number1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Value1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Value2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Value3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter4 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsInvCostAnalysis1 As NorreLio.PalladiumEnterprise.dsInvCostAnalysis
    Private WithEvents acValueSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lrcUnitCostSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lrcValueSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents scUnitCostSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents scValueSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader4 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents SumTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumTotal3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents acUnitCostSum As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents totalOnHand As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents sumOnHand As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
