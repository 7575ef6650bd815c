Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arAssetClass
    Inherits GrapeCity.ActiveReports.SectionReport

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arAssetClass))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.intMonth1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.intYear1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CostOpening1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.costadditions1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.costdisposals1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CostClosing1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDepreciableValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text27 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DepreciationClosing1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DepreciationOpening1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Box1 = New GrapeCity.ActiveReports.SectionReportModel.Shape()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrAssetCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsAssetClass1 = New dsAssetClass()
        CType(Me.intMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostOpening1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.costadditions1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.costdisposals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostClosing1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDepreciableValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DepreciationClosing1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DepreciationOpening1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrAssetCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsAssetClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.intMonth1, Me.intYear1, Me.CostOpening1, Me.costadditions1, Me.costdisposals1, Me.CostClosing1, Me.decDepreciableValue1, Me.Text27, Me.DepreciationClosing1, Me.DepreciationOpening1})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'intMonth1
        '
        Me.intMonth1.CanGrow = False
        Me.intMonth1.DataField = "intMonth"
        Me.intMonth1.Height = 0.1284722!
        Me.intMonth1.Left = 0.5830002!
        Me.intMonth1.Name = "intMonth1"
        Me.intMonth1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.intMonth1.Text = "intMonth"
        Me.intMonth1.Top = 0.0!
        Me.intMonth1.Width = 0.4965278!
        '
        'intYear1
        '
        Me.intYear1.CanGrow = False
        Me.intYear1.DataField = "intYear"
        Me.intYear1.Height = 0.1284722!
        Me.intYear1.Left = 0.0!
        Me.intYear1.Name = "intYear1"
        Me.intYear1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.intYear1.Text = "intYear"
        Me.intYear1.Top = 0.0!
        Me.intYear1.Width = 0.4965278!
        '
        'CostOpening1
        '
        Me.CostOpening1.CanGrow = False
        Me.CostOpening1.Height = 0.1284722!
        Me.CostOpening1.Left = 1.166667!
        Me.CostOpening1.Name = "CostOpening1"
        Me.CostOpening1.OutputFormat = resources.GetString("CostOpening1.OutputFormat")
        Me.CostOpening1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.CostOpening1.Text = "'= [@CostOpening]"
        Me.CostOpening1.Top = 0.0!
        Me.CostOpening1.Width = 0.9166667!
        '
        'costadditions1
        '
        Me.costadditions1.Height = 0.1534722!
        Me.costadditions1.HyperLink = Nothing
        Me.costadditions1.Left = 2.166667!
        Me.costadditions1.Name = "costadditions1"
        Me.costadditions1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.costadditions1.Text = "-"
        Me.costadditions1.Top = 0.0!
        Me.costadditions1.Width = 0.9166667!
        '
        'costdisposals1
        '
        Me.costdisposals1.Height = 0.1534722!
        Me.costdisposals1.HyperLink = Nothing
        Me.costdisposals1.Left = 3.166667!
        Me.costdisposals1.Name = "costdisposals1"
        Me.costdisposals1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.costdisposals1.Text = "-"
        Me.costdisposals1.Top = 0.0!
        Me.costdisposals1.Width = 0.9166667!
        '
        'CostClosing1
        '
        Me.CostClosing1.CanGrow = False
        Me.CostClosing1.DataField = "'= [@CostClosing]"
        Me.CostClosing1.Height = 0.1284722!
        Me.CostClosing1.Left = 4.166667!
        Me.CostClosing1.Name = "CostClosing1"
        Me.CostClosing1.OutputFormat = resources.GetString("CostClosing1.OutputFormat")
        Me.CostClosing1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.CostClosing1.Text = "'= [@CostClosing]"
        Me.CostClosing1.Top = 0.0!
        Me.CostClosing1.Width = 0.9166667!
        '
        'decDepreciableValue1
        '
        Me.decDepreciableValue1.CanGrow = False
        Me.decDepreciableValue1.DataField = "decDepreciableValue"
        Me.decDepreciableValue1.Height = 0.1284722!
        Me.decDepreciableValue1.Left = 5.166667!
        Me.decDepreciableValue1.Name = "decDepreciableValue1"
        Me.decDepreciableValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decDepreciableValue1.Text = "decDepreciableValue"
        Me.decDepreciableValue1.Top = 0.0!
        Me.decDepreciableValue1.Width = 0.9166667!
        '
        'Text27
        '
        Me.Text27.Height = 0.1534722!
        Me.Text27.HyperLink = Nothing
        Me.Text27.Left = 7.166667!
        Me.Text27.Name = "Text27"
        Me.Text27.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text27.Text = "0.00"
        Me.Text27.Top = 0.0!
        Me.Text27.Width = 0.9166667!
        '
        'DepreciationClosing1
        '
        Me.DepreciationClosing1.CanGrow = False
        Me.DepreciationClosing1.Height = 0.1534722!
        Me.DepreciationClosing1.Left = 8.166667!
        Me.DepreciationClosing1.Name = "DepreciationClosing1"
        Me.DepreciationClosing1.OutputFormat = resources.GetString("DepreciationClosing1.OutputFormat")
        Me.DepreciationClosing1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.DepreciationClosing1.Text = "'= [@DepreciationClosing]"
        Me.DepreciationClosing1.Top = 0.0!
        Me.DepreciationClosing1.Width = 0.9166667!
        '
        'DepreciationOpening1
        '
        Me.DepreciationOpening1.CanGrow = False
        Me.DepreciationOpening1.Height = 0.1284722!
        Me.DepreciationOpening1.Left = 6.166667!
        Me.DepreciationOpening1.Name = "DepreciationOpening1"
        Me.DepreciationOpening1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.DepreciationOpening1.Text = "'= [@DepreciationOpening]"
        Me.DepreciationOpening1.Top = 0.0!
        Me.DepreciationOpening1.Width = 0.9166667!
        '
        'Section1
        '
        Me.Section1.Height = 0.21875!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1354167!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Box1, Me.CoName1, Me.Text6, Me.Text7, Me.Text8, Me.Text9, Me.Text10, Me.Text11, Me.Text15, Me.Text16, Me.Text17, Me.Text18, Me.Text19, Me.Text20, Me.Text21, Me.Line4, Me.Line5, Me.Line3, Me.Label1, Me.Label2, Me.ReportInfo1})
        Me.Section2.Height = 1.264583!
        Me.Section2.Name = "Section2"
        '
        'Box1
        '
        Me.Box1.BackColor = System.Drawing.Color.White
        Me.Box1.Height = 0.5!
        Me.Box1.Left = 1.166667!
        Me.Box1.Name = "Box1"
        Me.Box1.RoundingRadius = 9.999999!
        Me.Box1.Top = 0.5!
        Me.Box1.Width = 9.416667!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 6.03125!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Asset Class Between  "" + param:StartDate + ""  to "" + param:FinishDate "
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Asset Class: Between " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " and " & Global.Microsoft.VisualBasic.ChrW(10) & "{?EndDa" &
    "te}"
        Me.Text6.Top = 0.25!
        Me.Text6.Width = 4.166667!
        '
        'Text7
        '
        Me.Text7.Height = 0.3958333!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 1.25!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 12pt; font-weight: bold; text" &
    "-align: left"
        Me.Text7.Text = "Cost"
        Me.Text7.Top = 0.5833333!
        Me.Text7.Width = 3.75!
        '
        'Text8
        '
        Me.Text8.Height = 0.3958333!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 5.166667!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 12pt; font-weight: bold; text" &
    "-align: left"
        Me.Text8.Text = "Accumulated Depreciation"
        Me.Text8.Top = 0.5833333!
        Me.Text8.Width = 3.833333!
        '
        'Text9
        '
        Me.Text9.Height = 0.3958333!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 9.166667!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.Text9.Text = "Opening NBV"
        Me.Text9.Top = 0.5833333!
        Me.Text9.Width = 0.6663335!
        '
        'Text10
        '
        Me.Text10.Height = 0.3958333!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 9.916667!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.Text10.Text = "Closing NBV"
        Me.Text10.Top = 0.5833333!
        Me.Text10.Width = 0.5833333!
        '
        'Text11
        '
        Me.Text11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 1.166667!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text11.Text = "Opening"
        Me.Text11.Top = 1.083333!
        Me.Text11.Width = 0.9166667!
        '
        'Text15
        '
        Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 2.166667!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text15.Text = "Additions"
        Me.Text15.Top = 1.083333!
        Me.Text15.Width = 0.9166667!
        '
        'Text16
        '
        Me.Text16.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 3.166667!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text16.Text = "Disposals"
        Me.Text16.Top = 1.083333!
        Me.Text16.Width = 0.9166667!
        '
        'Text17
        '
        Me.Text17.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text17.Height = 0.1534722!
        Me.Text17.HyperLink = Nothing
        Me.Text17.Left = 4.166667!
        Me.Text17.Name = "Text17"
        Me.Text17.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text17.Text = "Closing"
        Me.Text17.Top = 1.083333!
        Me.Text17.Width = 0.9166667!
        '
        'Text18
        '
        Me.Text18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Height = 0.1534722!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 5.166667!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text18.Text = "Opening"
        Me.Text18.Top = 1.083333!
        Me.Text18.Width = 0.9166667!
        '
        'Text19
        '
        Me.Text19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Height = 0.1534722!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 6.166667!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text19.Text = "Depreciation"
        Me.Text19.Top = 1.083333!
        Me.Text19.Width = 0.9166667!
        '
        'Text20
        '
        Me.Text20.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text20.Height = 0.1534722!
        Me.Text20.HyperLink = Nothing
        Me.Text20.Left = 7.166667!
        Me.Text20.Name = "Text20"
        Me.Text20.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text20.Text = "Disposals"
        Me.Text20.Top = 1.083333!
        Me.Text20.Width = 0.9166667!
        '
        'Text21
        '
        Me.Text21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text21.Height = 0.1534722!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 8.166667!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 9pt; text-align: right"
        Me.Text21.Text = "Closing"
        Me.Text21.Top = 1.083333!
        Me.Text21.Width = 0.9166667!
        '
        'Line4
        '
        Me.Line4.Height = 0.4895833!
        Me.Line4.Left = 9.083333!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.5!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 9.083333!
        Me.Line4.X2 = 9.083333!
        Me.Line4.Y1 = 0.5!
        Me.Line4.Y2 = 0.9895833!
        '
        'Line5
        '
        Me.Line5.Height = 0.5!
        Me.Line5.Left = 9.833333!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.5!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 9.833333!
        Me.Line5.X2 = 9.833333!
        Me.Line5.Y1 = 0.5!
        Me.Line5.Y2 = 1.0!
        '
        'Line3
        '
        Me.Line3.Height = 0.5!
        Me.Line3.Left = 5.083333!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.5!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 5.083333!
        Me.Line3.X2 = 5.083333!
        Me.Line3.Y1 = 0.5!
        Me.Line3.Y2 = 1.0!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1534722!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 9pt; text-align: left"
        Me.Label1.Text = "Year"
        Me.Label1.Top = 1.083!
        Me.Label1.Width = 0.497!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1534722!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.5830002!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 9pt; text-align: left"
        Me.Label2.Text = "Month"
        Me.Label2.Top = 1.083!
        Me.Label2.Width = 0.497!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.294!
        Me.ReportInfo1.Left = 9.295!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 1.288!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.1534722!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 6.75!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Example Systems (Pty) Ltd" & Global.Microsoft.VisualBasic.ChrW(174) & " - " & Global.Microsoft.VisualBasic.ChrW(169) & "2017 (www.vendor.example)"
        Me.Text14.Top = 0.0!
        Me.Text14.Width = 3.854167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.15!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.0!
        Me.ReportInfo2.Width = 2.864!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrAssetCode1})
        Me.GroupHeaderSection1.DataField = "strAssetCode"
        Me.GroupHeaderSection1.Height = 0.1534722!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrAssetCode1
        '
        Me.GroupNamestrAssetCode1.CanGrow = False
        Me.GroupNamestrAssetCode1.DataField = "strAssetCode"
        Me.GroupNamestrAssetCode1.Height = 0.1534722!
        Me.GroupNamestrAssetCode1.Left = 0.0!
        Me.GroupNamestrAssetCode1.Name = "GroupNamestrAssetCode1"
        Me.GroupNamestrAssetCode1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrAssetCode1.Text = "GroupName strAssetCode"
        Me.GroupNamestrAssetCode1.Top = 0.0!
        Me.GroupNamestrAssetCode1.Width = 6.052083!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.1527778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'DsAssetClass1
        '
        Me.DsAssetClass1.DataSetName = "dsAssetClass"
        Me.DsAssetClass1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arAssetClass
        '
        Me.MasterReport = False
        Me.DataMember = "tblAssetClass"
        Me.DataSource = Me.DsAssetClass1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2180556!
        Me.PageSettings.Margins.Left = 0.1625!
        Me.PageSettings.Margins.Right = 0.1569444!
        Me.PageSettings.Margins.Top = 0.1569444!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 10.68056!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-siz" &
            "e: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Norm" &
            "al"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Headi" &
            "ng2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Norm" &
            "al"))
        CType(Me.intMonth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intYear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostOpening1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.costadditions1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.costdisposals1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostClosing1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDepreciableValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DepreciationClosing1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DepreciationOpening1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrAssetCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsAssetClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents intMonth1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents intYear1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostOpening1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents costadditions1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents costdisposals1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CostClosing1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decDepreciableValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text27 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents DepreciationClosing1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DepreciationOpening1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Box1 As GrapeCity.ActiveReports.SectionReportModel.Shape
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrAssetCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Public WithEvents DsAssetClass1 As dsAssetClass
End Class
End Namespace
