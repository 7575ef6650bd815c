Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvProductionScheduleSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvProductionScheduleSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strProdNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.intReqQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strLocName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteStartDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteDueDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAssemble1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteStartDate2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteDueDate2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.intManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strAsmDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteCompletedDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteCompletedDate2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Variance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvProductionScheduleSum1 = New NorreLio.PalladiumEnterprise.dsInvProductionScheduleSum()
        CType(Me.strProdNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intReqQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strLocName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStartDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDueDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAssemble1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStartDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDueDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.intManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strAsmDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteCompletedDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteCompletedDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvProductionScheduleSum1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strProdNumber1, Me.strPartNumber1, Me.strDesc1, Me.intReqQty1, Me.strLocName1, Me.dteStartDate1, Me.dteDueDate1, Me.strAssemble1, Me.dteStartDate2, Me.dteDueDate2, Me.intManQty1, Me.strAsmDocID1, Me.dteCompletedDate1, Me.dteCompletedDate2, Me.Variance1})
        Me.Section3.Height = 0.3263889!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strProdNumber1
        '
        Me.strProdNumber1.DataField = "strProdNumber"
        Me.strProdNumber1.Height = 0.15!
        Me.strProdNumber1.Left = 0.08333334!
        Me.strProdNumber1.Name = "strProdNumber1"
        Me.strProdNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strProdNumber1.Text = "strProdNumber"
        Me.strProdNumber1.Top = 0!
        Me.strProdNumber1.Width = 0.8333333!
        '
        'strPartNumber1
        '
        Me.strPartNumber1.DataField = "strPartNumber"
        Me.strPartNumber1.Height = 0.15!
        Me.strPartNumber1.Left = 3.09375!
        Me.strPartNumber1.Name = "strPartNumber1"
        Me.strPartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strPartNumber1.Text = "strPartNumber"
        Me.strPartNumber1.Top = 0!
        Me.strPartNumber1.Width = 0.8333333!
        '
        'strDesc1
        '
        Me.strDesc1.DataField = "strDesc"
        Me.strDesc1.Height = 0.15!
        Me.strDesc1.Left = 3.955!
        Me.strDesc1.Name = "strDesc1"
        Me.strDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strDesc1.Text = "strDesc"
        Me.strDesc1.Top = 0!
        Me.strDesc1.Width = 2.437!
        '
        'intReqQty1
        '
        Me.intReqQty1.CanGrow = False
        Me.intReqQty1.DataField = "intReqQty"
        Me.intReqQty1.Height = 0.15!
        Me.intReqQty1.Left = 6.434028!
        Me.intReqQty1.Name = "intReqQty1"
        Me.intReqQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.intReqQty1.Text = "intReqQty"
        Me.intReqQty1.Top = 0!
        Me.intReqQty1.Width = 0.5169722!
        '
        'strLocName1
        '
        Me.strLocName1.DataField = "strLocName"
        Me.strLocName1.Height = 0.15!
        Me.strLocName1.Left = 6.99!
        Me.strLocName1.Name = "strLocName1"
        Me.strLocName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strLocName1.Text = "strLocName"
        Me.strLocName1.Top = 0!
        Me.strLocName1.Width = 0.7700003!
        '
        'dteStartDate1
        '
        Me.dteStartDate1.CanGrow = False
        Me.dteStartDate1.DataField = "dteStartDate"
        Me.dteStartDate1.Height = 0.15!
        Me.dteStartDate1.Left = 0.9375!
        Me.dteStartDate1.Name = "dteStartDate1"
        Me.dteStartDate1.OutputFormat = resources.GetString("dteStartDate1.OutputFormat")
        Me.dteStartDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteStartDate1.Text = "dteStartDate"
        Me.dteStartDate1.Top = 0!
        Me.dteStartDate1.Width = 0.6909722!
        '
        'dteDueDate1
        '
        Me.dteDueDate1.CanGrow = False
        Me.dteDueDate1.DataField = "dteDueDate"
        Me.dteDueDate1.Height = 0.15!
        Me.dteDueDate1.Left = 1.666667!
        Me.dteDueDate1.Name = "dteDueDate1"
        Me.dteDueDate1.OutputFormat = resources.GetString("dteDueDate1.OutputFormat")
        Me.dteDueDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteDueDate1.Text = "dteDueDate"
        Me.dteDueDate1.Top = 0!
        Me.dteDueDate1.Width = 0.6909722!
        '
        'strAssemble1
        '
        Me.strAssemble1.CanGrow = False
        Me.strAssemble1.DataField = "strAssemble"
        Me.strAssemble1.Height = 0.15!
        Me.strAssemble1.Left = 2.385417!
        Me.strAssemble1.Name = "strAssemble1"
        Me.strAssemble1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAssemble1.Text = "strAssemble"
        Me.strAssemble1.Top = 0!
        Me.strAssemble1.Width = 0.65625!
        '
        'dteStartDate2
        '
        Me.dteStartDate2.CanGrow = False
        Me.dteStartDate2.DataField = "dteStartDate"
        Me.dteStartDate2.Height = 0.15!
        Me.dteStartDate2.Left = 0.937!
        Me.dteStartDate2.Name = "dteStartDate2"
        Me.dteStartDate2.OutputFormat = resources.GetString("dteStartDate2.OutputFormat")
        Me.dteStartDate2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteStartDate2.Text = "dteStartDate"
        Me.dteStartDate2.Top = 0.163!
        Me.dteStartDate2.Width = 0.6909722!
        '
        'dteDueDate2
        '
        Me.dteDueDate2.CanGrow = False
        Me.dteDueDate2.DataField = "dteDueDate"
        Me.dteDueDate2.Height = 0.15!
        Me.dteDueDate2.Left = 1.666167!
        Me.dteDueDate2.Name = "dteDueDate2"
        Me.dteDueDate2.OutputFormat = resources.GetString("dteDueDate2.OutputFormat")
        Me.dteDueDate2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteDueDate2.Text = "dteDueDate"
        Me.dteDueDate2.Top = 0.163!
        Me.dteDueDate2.Width = 0.6909722!
        '
        'intManQty1
        '
        Me.intManQty1.CanGrow = False
        Me.intManQty1.DataField = "intManQty"
        Me.intManQty1.Height = 0.15!
        Me.intManQty1.Left = 8.75!
        Me.intManQty1.Name = "intManQty1"
        Me.intManQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.intManQty1.Text = "intManQty"
        Me.intManQty1.Top = 0!
        Me.intManQty1.Width = 0.521001!
        '
        'strAsmDocID1
        '
        Me.strAsmDocID1.DataField = "strAsmDocID"
        Me.strAsmDocID1.Height = 0.15!
        Me.strAsmDocID1.Left = 9.323001!
        Me.strAsmDocID1.Name = "strAsmDocID1"
        Me.strAsmDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strAsmDocID1.Text = "strAsmDocID"
        Me.strAsmDocID1.Top = 0!
        Me.strAsmDocID1.Width = 0.7811651!
        '
        'dteCompletedDate1
        '
        Me.dteCompletedDate1.CanGrow = False
        Me.dteCompletedDate1.DataField = "dteCompletedDate"
        Me.dteCompletedDate1.Height = 0.1284722!
        Me.dteCompletedDate1.Left = 7.79!
        Me.dteCompletedDate1.Name = "dteCompletedDate1"
        Me.dteCompletedDate1.OutputFormat = resources.GetString("dteCompletedDate1.OutputFormat")
        Me.dteCompletedDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteCompletedDate1.Text = "dteCompletedDate"
        Me.dteCompletedDate1.Top = 0!
        Me.dteCompletedDate1.Width = 0.9109995!
        '
        'dteCompletedDate2
        '
        Me.dteCompletedDate2.CanGrow = False
        Me.dteCompletedDate2.DataField = "dteCompletedDate"
        Me.dteCompletedDate2.Height = 0.15!
        Me.dteCompletedDate2.Left = 7.79!
        Me.dteCompletedDate2.Name = "dteCompletedDate2"
        Me.dteCompletedDate2.OutputFormat = resources.GetString("dteCompletedDate2.OutputFormat")
        Me.dteCompletedDate2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteCompletedDate2.Text = "dteCompletedDate"
        Me.dteCompletedDate2.Top = 0.163!
        Me.dteCompletedDate2.Width = 0.9109998!
        '
        'Variance1
        '
        Me.Variance1.CanGrow = False
        Me.Variance1.Height = 0.15!
        Me.Variance1.Left = 10.156!
        Me.Variance1.Name = "Variance1"
        Me.Variance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Variance1.Text = "'= [@Variance]"
        Me.Variance1.Top = 0!
        Me.Variance1.Width = 0.4965278!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1895833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12})
        Me.Section2.Height = 0.789!
        Me.Section2.Name = "Section2"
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
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.087!
        Me.CoName1.Width = 11.078!
        '
        'Text8
        '
        Me.Text8.DataField = "=""Production Schedule Summary  "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Production Schedule Summary " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?EndDate}"
        Me.Text8.Top = 0.333!
        Me.Text8.Width = 11.078!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.08700001!
        Me.ReportInfo1.Width = 11.07797!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Job Number"
        Me.Label1.Top = 0.5700001!
        Me.Label1.Width = 0.8340001!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.9650002!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Start Date"
        Me.Label2.Top = 0.5700001!
        Me.Label2.Width = 0.6629999!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.656!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Due Date"
        Me.Label3.Top = 0.5700001!
        Me.Label3.Width = 0.7019999!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.385!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Direction"
        Me.Label4.Top = 0.5700001!
        Me.Label4.Width = 0.6569997!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.094!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Part Number"
        Me.Label5.Top = 0.5700001!
        Me.Label5.Width = 0.8330001!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.955!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt"
        Me.Label6.Text = "Description"
        Me.Label6.Top = 0.5700001!
        Me.Label6.Width = 2.437!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.434!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Req Qty"
        Me.Label7.Top = 0.5700001!
        Me.Label7.Width = 0.517!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.99!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt"
        Me.Label8.Text = "Location"
        Me.Label8.Top = 0.5700001!
        Me.Label8.Width = 0.7700003!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 7.79!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt"
        Me.Label9.Text = "Completed Date"
        Me.Label9.Top = 0.5700001!
        Me.Label9.Width = 0.9110001!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.75!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; text-align: right"
        Me.Label10.Text = "Man Qty"
        Me.Label10.Top = 0.5700001!
        Me.Label10.Width = 0.5210007!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.323001!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt"
        Me.Label11.Text = "Assembly ID"
        Me.Label11.Top = 0.5700001!
        Me.Label11.Width = 0.780999!
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 10.156!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: right"
        Me.Label12.Text = "Variance"
        Me.Label12.Top = 0.5700001!
        Me.Label12.Width = 0.4970005!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 11.07767!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.039!
        Me.ReportInfo2.Width = 11.078!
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
        'DsInvProductionScheduleSum1
        '
        Me.DsInvProductionScheduleSum1.DataSetName = "dsInvProductionScheduleSum"
        Me.DsInvProductionScheduleSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvProductionScheduleSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblProductionSchedule"
        Me.DataSource = Me.DsInvProductionScheduleSum1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 11.33194!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: " &
            "10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.strProdNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intReqQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strLocName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStartDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDueDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAssemble1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStartDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDueDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.intManQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strAsmDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteCompletedDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteCompletedDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Variance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvProductionScheduleSum1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strProdNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents intReqQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strLocName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteStartDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDueDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAssemble1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteStartDate2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDueDate2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents intManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strAsmDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteCompletedDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteCompletedDate2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Variance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvProductionScheduleSum1 As dsInvProductionScheduleSum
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
End Class
End Namespace
