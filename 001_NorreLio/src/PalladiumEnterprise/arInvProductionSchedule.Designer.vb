Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvProductionSchedule
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ' NOTE: The following procedure is required by the ActiveReports Designer
    ' It can be modified using the ActiveReports Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvProductionSchedule))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strCompPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompLocName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompUnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCompUnit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompReqQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompReqCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompUsedQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompUsedCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompVarQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCompVarCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNamestrProdNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblitemtext = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lbllocation = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblreqqty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lbltstartdate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblduedate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lbldirection = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblcompletiondate = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtcompdte = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtmanqty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblmanqty = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.lblassid = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtassid = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofdecCompReqCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecCompUsedCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecCompVarCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvProductionSchedule1 = New NorreLio.PalladiumEnterprise.dsInvProductionSchedule()
        CType(Me.strCompPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompLocName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompUnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCompUnit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompReqQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompReqCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompUsedQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompUsedCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompVarQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCompVarCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNamestrProdNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblitemtext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblreqqty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbltstartdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblduedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbldirection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblcompletiondate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtcompdte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmanqty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblmanqty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblassid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtassid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCompReqCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCompUsedCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCompVarCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvProductionSchedule1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strCompPartNumber1, Me.strCompDesc1, Me.strCompLocName1, Me.decCompUnitCost1, Me.strCompUnit1, Me.decCompReqQty1, Me.decCompReqCost1, Me.decCompUsedQty1, Me.decCompUsedCost1, Me.decCompVarQty1, Me.decCompVarCost1})
        Me.Section3.Height = 0.1534722!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'strCompPartNumber1
        '
        Me.strCompPartNumber1.CanGrow = False
        Me.strCompPartNumber1.DataField = "strCompPartNumber"
        Me.strCompPartNumber1.Height = 0.1534722!
        Me.strCompPartNumber1.Left = 0.167!
        Me.strCompPartNumber1.Name = "strCompPartNumber1"
        Me.strCompPartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompPartNumber1.Text = "strCompPartNumber"
        Me.strCompPartNumber1.Top = 0!
        Me.strCompPartNumber1.Width = 1.208!
        '
        'strCompDesc1
        '
        Me.strCompDesc1.CanGrow = False
        Me.strCompDesc1.DataField = "strCompDesc"
        Me.strCompDesc1.Height = 0.1534722!
        Me.strCompDesc1.Left = 1.417!
        Me.strCompDesc1.Name = "strCompDesc1"
        Me.strCompDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompDesc1.Text = "strCompDesc"
        Me.strCompDesc1.Top = 0!
        Me.strCompDesc1.Width = 2.488!
        '
        'strCompLocName1
        '
        Me.strCompLocName1.CanGrow = False
        Me.strCompLocName1.DataField = "strCompLocName"
        Me.strCompLocName1.Height = 0.1534722!
        Me.strCompLocName1.Left = 3.958!
        Me.strCompLocName1.Name = "strCompLocName1"
        Me.strCompLocName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompLocName1.Text = "strCompLocName"
        Me.strCompLocName1.Top = 0!
        Me.strCompLocName1.Width = 0.875!
        '
        'decCompUnitCost1
        '
        Me.decCompUnitCost1.CanGrow = False
        Me.decCompUnitCost1.DataField = "decCompUnitCost"
        Me.decCompUnitCost1.Height = 0.1284722!
        Me.decCompUnitCost1.Left = 4.885!
        Me.decCompUnitCost1.Name = "decCompUnitCost1"
        Me.decCompUnitCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompUnitCost1.Text = "decCompUnitCost"
        Me.decCompUnitCost1.Top = 0!
        Me.decCompUnitCost1.Width = 0.8590002!
        '
        'strCompUnit1
        '
        Me.strCompUnit1.CanGrow = False
        Me.strCompUnit1.DataField = "strCompUnit"
        Me.strCompUnit1.Height = 0.1534722!
        Me.strCompUnit1.Left = 5.8!
        Me.strCompUnit1.Name = "strCompUnit1"
        Me.strCompUnit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strCompUnit1.Text = "strCompUnit"
        Me.strCompUnit1.Top = 0!
        Me.strCompUnit1.Width = 0.355!
        '
        'decCompReqQty1
        '
        Me.decCompReqQty1.CanGrow = False
        Me.decCompReqQty1.DataField = "decCompReqQty"
        Me.decCompReqQty1.Height = 0.1284722!
        Me.decCompReqQty1.Left = 6.198!
        Me.decCompReqQty1.Name = "decCompReqQty1"
        Me.decCompReqQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompReqQty1.Text = "decCompReqQty"
        Me.decCompReqQty1.Top = 0!
        Me.decCompReqQty1.Width = 0.7079997!
        '
        'decCompReqCost1
        '
        Me.decCompReqCost1.CanGrow = False
        Me.decCompReqCost1.DataField = "decCompReqCost"
        Me.decCompReqCost1.Height = 0.1284722!
        Me.decCompReqCost1.Left = 6.906!
        Me.decCompReqCost1.Name = "decCompReqCost1"
        Me.decCompReqCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompReqCost1.Text = "decCompReqCost"
        Me.decCompReqCost1.Top = 0!
        Me.decCompReqCost1.Width = 0.7610002!
        '
        'decCompUsedQty1
        '
        Me.decCompUsedQty1.CanGrow = False
        Me.decCompUsedQty1.DataField = "decCompUsedQty"
        Me.decCompUsedQty1.Height = 0.1284722!
        Me.decCompUsedQty1.Left = 7.719!
        Me.decCompUsedQty1.Name = "decCompUsedQty1"
        Me.decCompUsedQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompUsedQty1.Text = "decCompUsedQty"
        Me.decCompUsedQty1.Top = 0!
        Me.decCompUsedQty1.Width = 0.6980004!
        '
        'decCompUsedCost1
        '
        Me.decCompUsedCost1.CanGrow = False
        Me.decCompUsedCost1.DataField = "decCompUsedCost"
        Me.decCompUsedCost1.Height = 0.1284722!
        Me.decCompUsedCost1.Left = 8.417001!
        Me.decCompUsedCost1.Name = "decCompUsedCost1"
        Me.decCompUsedCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompUsedCost1.Text = "decCompUsedCost"
        Me.decCompUsedCost1.Top = 0!
        Me.decCompUsedCost1.Width = 0.7709999!
        '
        'decCompVarQty1
        '
        Me.decCompVarQty1.CanGrow = False
        Me.decCompVarQty1.DataField = "decCompVarQty"
        Me.decCompVarQty1.Height = 0.1284722!
        Me.decCompVarQty1.Left = 9.240001!
        Me.decCompVarQty1.Name = "decCompVarQty1"
        Me.decCompVarQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompVarQty1.Text = "decCompVarQty"
        Me.decCompVarQty1.Top = 0!
        Me.decCompVarQty1.Width = 0.6449995!
        '
        'decCompVarCost1
        '
        Me.decCompVarCost1.CanGrow = False
        Me.decCompVarCost1.DataField = "decCompVarCost"
        Me.decCompVarCost1.Height = 0.1284722!
        Me.decCompVarCost1.Left = 9.885!
        Me.decCompVarCost1.Name = "decCompVarCost1"
        Me.decCompVarCost1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCompVarCost1.Text = "decCompVarCost"
        Me.decCompVarCost1.Top = 0!
        Me.decCompVarCost1.Width = 0.823!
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
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.Text13, Me.Text18, Me.Text19, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11})
        Me.Section2.Height = 0.9902778!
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
        Me.CoName1.Width = 11.167!
        '
        'Text8
        '
        Me.Text8.DataField = "=""Production Schedule Detail  "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text8.Text = "Production Schedule Detail " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?EndDate}"
        Me.Text8.Top = 0.333!
        Me.Text8.Width = 11.167!
        '
        'Text13
        '
        Me.Text13.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text13.Height = 0.15!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 6.198!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text13.Text = "Required"
        Me.Text13.Top = 0.586!
        Me.Text13.Width = 1.46875!
        '
        'Text18
        '
        Me.Text18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Height = 0.15!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 7.718834!
        Me.Text18.Name = "Text18"
        Me.Text18.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text18.Text = "Used"
        Me.Text18.Top = 0.586!
        Me.Text18.Width = 1.46875!
        '
        'Text19
        '
        Me.Text19.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text19.Height = 0.15!
        Me.Text19.HyperLink = Nothing
        Me.Text19.Left = 9.239667!
        Me.Text19.Name = "Text19"
        Me.Text19.Style = "background-color: White; color: Black; font-size: 8pt; text-align: center"
        Me.Text19.Text = "Variance"
        Me.Text19.Top = 0.586!
        Me.Text19.Width = 1.46875!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.08700001!
        Me.ReportInfo1.Width = 11.16697!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.1669998!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.7920001!
        Me.Label1.Width = 1.208!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.417!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.7920001!
        Me.Label2.Width = 2.488!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.958!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label3.Text = "Location"
        Me.Label3.Top = 0.7920001!
        Me.Label3.Width = 0.8749998!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.885!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label4.Text = "Unit Cost"
        Me.Label4.Top = 0.7920001!
        Me.Label4.Width = 0.8590002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.8!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Label5.Text = "Unit"
        Me.Label5.Top = 0.7920001!
        Me.Label5.Width = 0.355!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.198!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label6.Text = "Qty"
        Me.Label6.Top = 0.7920001!
        Me.Label6.Width = 0.7080002!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.905667!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label7.Text = "Cost"
        Me.Label7.Top = 0.7920001!
        Me.Label7.Width = 0.7610002!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.719!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label8.Text = "Qty"
        Me.Label8.Top = 0.7920001!
        Me.Label8.Width = 0.6980004!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.4175!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label9.Text = "Cost"
        Me.Label9.Top = 0.7920001!
        Me.Label9.Width = 0.7699995!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 9.240001!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label10.Text = "Qty"
        Me.Label10.Top = 0.7920001!
        Me.Label10.Width = 0.6449998!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 9.885!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Label11.Text = "Cost"
        Me.Label11.Top = 0.7920001!
        Me.Label11.Width = 0.8234167!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text14.Text = "Powered by Contoso Systems - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 11.16667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.039!
        Me.ReportInfo2.Width = 11.167!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNamestrProdNumber1, Me.Text1, Me.lblitemtext, Me.lbllocation, Me.Label13, Me.lblreqqty, Me.Label15, Me.lbltstartdate, Me.Label17, Me.lblduedate, Me.Label19, Me.lbldirection, Me.Label14, Me.lblcompletiondate, Me.txtcompdte, Me.txtmanqty, Me.lblmanqty, Me.lblassid, Me.txtassid})
        Me.GroupHeaderSection1.DataField = "strProdNumber"
        Me.GroupHeaderSection1.Height = 0.4555555!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNamestrProdNumber1
        '
        Me.GroupNamestrProdNumber1.CanGrow = False
        Me.GroupNamestrProdNumber1.DataField = "= ""Job Number ""+ strProdNumber"
        Me.GroupNamestrProdNumber1.Height = 0.1534722!
        Me.GroupNamestrProdNumber1.Left = 0.083!
        Me.GroupNamestrProdNumber1.Name = "GroupNamestrProdNumber1"
        Me.GroupNamestrProdNumber1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
        Me.GroupNamestrProdNumber1.Text = "GroupName strProdNumber"
        Me.GroupNamestrProdNumber1.Top = 0!
        Me.GroupNamestrProdNumber1.Width = 10.625!
        '
        'Text1
        '
        Me.Text1.Height = 0.15!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08333334!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.Text1.Text = "Item:" & Global.Microsoft.VisualBasic.ChrW(10) & " "
        Me.Text1.Top = 0.153!
        Me.Text1.Width = 0.3226667!
        '
        'lblitemtext
        '
        Me.lblitemtext.Height = 0.15!
        Me.lblitemtext.HyperLink = Nothing
        Me.lblitemtext.Left = 0.473!
        Me.lblitemtext.Name = "lblitemtext"
        Me.lblitemtext.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lblitemtext.Text = "123"
        Me.lblitemtext.Top = 0.153!
        Me.lblitemtext.Width = 1.871!
        '
        'lbllocation
        '
        Me.lbllocation.Height = 0.15!
        Me.lbllocation.HyperLink = Nothing
        Me.lbllocation.Left = 3.031!
        Me.lbllocation.Name = "lbllocation"
        Me.lbllocation.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lbllocation.Text = "123"
        Me.lbllocation.Top = 0.153!
        Me.lbllocation.Width = 0.8740001!
        '
        'Label13
        '
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 2.412!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Label13.Text = "Location:"
        Me.Label13.Top = 0.153!
        Me.Label13.Width = 0.5510002!
        '
        'lblreqqty
        '
        Me.lblreqqty.Height = 0.15!
        Me.lblreqqty.HyperLink = Nothing
        Me.lblreqqty.Left = 4.468!
        Me.lblreqqty.Name = "lblreqqty"
        Me.lblreqqty.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lblreqqty.Text = "123"
        Me.lblreqqty.Top = 0.153!
        Me.lblreqqty.Width = 0.3649998!
        '
        'Label15
        '
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 3.958!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Label15.Text = "Req Qty:"
        Me.Label15.Top = 0.153!
        Me.Label15.Width = 0.5100002!
        '
        'lbltstartdate
        '
        Me.lbltstartdate.Height = 0.15!
        Me.lbltstartdate.HyperLink = Nothing
        Me.lbltstartdate.Left = 5.8!
        Me.lbltstartdate.Name = "lbltstartdate"
        Me.lbltstartdate.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lbltstartdate.Text = "2014/07/07 1234:00:00"
        Me.lbltstartdate.Top = 0.153!
        Me.lbltstartdate.Width = 1.106!
        '
        'Label17
        '
        Me.Label17.Height = 0.15!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 4.885!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Label17.Text = "Start Date:"
        Me.Label17.Top = 0.153!
        Me.Label17.Width = 0.8590002!
        '
        'lblduedate
        '
        Me.lblduedate.Height = 0.15!
        Me.lblduedate.HyperLink = Nothing
        Me.lblduedate.Left = 7.719!
        Me.lblduedate.Name = "lblduedate"
        Me.lblduedate.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lblduedate.Text = "2014/07/07 1234:00:00"
        Me.lblduedate.Top = 0.153!
        Me.lblduedate.Width = 1.468!
        '
        'Label19
        '
        Me.Label19.Height = 0.15!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 6.906!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Label19.Text = "Due Date: "
        Me.Label19.Top = 0.153!
        Me.Label19.Width = 0.7610002!
        '
        'lbldirection
        '
        Me.lbldirection.Height = 0.15!
        Me.lbldirection.HyperLink = Nothing
        Me.lbldirection.Left = 9.885!
        Me.lbldirection.Name = "lbldirection"
        Me.lbldirection.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text" &
    "-align: left"
        Me.lbldirection.Text = "123"
        Me.lbldirection.Top = 0.153!
        Me.lbldirection.Width = 0.823!
        '
        'Label14
        '
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 9.240001!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Label14.Text = "Direction:"
        Me.Label14.Top = 0.153!
        Me.Label14.Width = 0.6449995!
        '
        'lblcompletiondate
        '
        Me.lblcompletiondate.Height = 0.15!
        Me.lblcompletiondate.HyperLink = Nothing
        Me.lblcompletiondate.Left = 1.155!
        Me.lblcompletiondate.Name = "lblcompletiondate"
        Me.lblcompletiondate.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; tex" &
    "t-align: left"
        Me.lblcompletiondate.Text = "2014/07/07 1234:00:00"
        Me.lblcompletiondate.Top = 0.303!
        Me.lblcompletiondate.Width = 1.189!
        '
        'txtcompdte
        '
        Me.txtcompdte.Height = 0.15!
        Me.txtcompdte.HyperLink = Nothing
        Me.txtcompdte.Left = 0.083!
        Me.txtcompdte.Name = "txtcompdte"
        Me.txtcompdte.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.txtcompdte.Text = "Completion Date:"
        Me.txtcompdte.Top = 0.303!
        Me.txtcompdte.Width = 1.011!
        '
        'txtmanqty
        '
        Me.txtmanqty.Height = 0.15!
        Me.txtmanqty.HyperLink = Nothing
        Me.txtmanqty.Left = 2.412!
        Me.txtmanqty.Name = "txtmanqty"
        Me.txtmanqty.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.txtmanqty.Text = "Manufactured Qty:"
        Me.txtmanqty.Top = 0.303!
        Me.txtmanqty.Width = 1.078!
        '
        'lblmanqty
        '
        Me.lblmanqty.Height = 0.15!
        Me.lblmanqty.HyperLink = Nothing
        Me.lblmanqty.Left = 3.519!
        Me.lblmanqty.Name = "lblmanqty"
        Me.lblmanqty.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text-" &
    "align: left"
        Me.lblmanqty.Text = "123"
        Me.lblmanqty.Top = 0.303!
        Me.lblmanqty.Width = 0.3856667!
        '
        'lblassid
        '
        Me.lblassid.Height = 0.15!
        Me.lblassid.HyperLink = Nothing
        Me.lblassid.Left = 4.729!
        Me.lblassid.Name = "lblassid"
        Me.lblassid.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: normal; text-" &
    "align: left"
        Me.lblassid.Text = "123"
        Me.lblassid.Top = 0.303!
        Me.lblassid.Width = 1.015!
        '
        'txtassid
        '
        Me.txtassid.Height = 0.15!
        Me.txtassid.HyperLink = Nothing
        Me.txtassid.Left = 3.958!
        Me.txtassid.Name = "txtassid"
        Me.txtassid.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.txtassid.Text = "Assembly ID:"
        Me.txtassid.Top = 0.303!
        Me.txtassid.Width = 0.771!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofdecCompReqCost1, Me.SumofdecCompUsedCost1, Me.SumofdecCompVarCost1})
        Me.GroupFooterSection1.Height = 0.2152778!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofdecCompReqCost1
        '
        Me.SumofdecCompReqCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecCompReqCost1.CanGrow = False
        Me.SumofdecCompReqCost1.DataField = "decCompReqCost"
        Me.SumofdecCompReqCost1.Height = 0.1333333!
        Me.SumofdecCompReqCost1.Left = 6.906!
        Me.SumofdecCompReqCost1.Name = "SumofdecCompReqCost1"
        Me.SumofdecCompReqCost1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: right"
        Me.SumofdecCompReqCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofdecCompReqCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecCompReqCost1.Text = "Sum ({tblProductionSchedule.decCompReqCost}, {tblProductionSchedule.strProdNumber" &
    "})"
        Me.SumofdecCompReqCost1.Top = 0.02777778!
        Me.SumofdecCompReqCost1.Width = 0.7610002!
        '
        'SumofdecCompUsedCost1
        '
        Me.SumofdecCompUsedCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecCompUsedCost1.CanGrow = False
        Me.SumofdecCompUsedCost1.DataField = "decCompUsedCost"
        Me.SumofdecCompUsedCost1.Height = 0.1333333!
        Me.SumofdecCompUsedCost1.Left = 8.417001!
        Me.SumofdecCompUsedCost1.Name = "SumofdecCompUsedCost1"
        Me.SumofdecCompUsedCost1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: right"
        Me.SumofdecCompUsedCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofdecCompUsedCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecCompUsedCost1.Text = "Sum ({tblProductionSchedule.decCompUsedCost}, {tblProductionSchedule.strProdNumbe" &
    "r})"
        Me.SumofdecCompUsedCost1.Top = 0.02777778!
        Me.SumofdecCompUsedCost1.Width = 0.7709999!
        '
        'SumofdecCompVarCost1
        '
        Me.SumofdecCompVarCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofdecCompVarCost1.CanGrow = False
        Me.SumofdecCompVarCost1.DataField = "decCompVarCost"
        Me.SumofdecCompVarCost1.Height = 0.1333333!
        Me.SumofdecCompVarCost1.Left = 9.885!
        Me.SumofdecCompVarCost1.Name = "SumofdecCompVarCost1"
        Me.SumofdecCompVarCost1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: right"
        Me.SumofdecCompVarCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofdecCompVarCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofdecCompVarCost1.Text = "Sum ({tblProductionSchedule.decCompVarCost}, {tblProductionSchedule.strProdNumber" &
    "})"
        Me.SumofdecCompVarCost1.Top = 0.02777778!
        Me.SumofdecCompVarCost1.Width = 0.823!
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
        'DsInvProductionSchedule1
        '
        Me.DsInvProductionSchedule1.DataSetName = "dsInvProductionSchedule"
        Me.DsInvProductionSchedule1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvProductionSchedule
        '
        Me.MasterReport = False
        Me.DataMember = "tblProductionSchedule"
        Me.DataSource = Me.DsInvProductionSchedule1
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
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font" &
            "-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align" &
            ": top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight" &
            ": bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; " &
            "font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weigh" &
            "t: bold", "Heading3", "Normal"))
        CType(Me.strCompPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompLocName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompUnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCompUnit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompReqQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompReqCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompUsedQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompUsedCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompVarQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCompVarCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text19, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNamestrProdNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblitemtext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbllocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblreqqty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbltstartdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblduedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbldirection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblcompletiondate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtcompdte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmanqty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblmanqty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblassid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtassid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCompReqCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCompUsedCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCompVarCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvProductionSchedule1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents strCompPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCompDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCompLocName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompUnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCompUnit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompReqQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompReqCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompUsedQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompUsedCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompVarQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCompVarCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNamestrProdNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofdecCompReqCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecCompUsedCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecCompVarCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsInvProductionSchedule1 As dsInvProductionSchedule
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
    Private WithEvents lblitemtext As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lbllocation As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblreqqty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lbltstartdate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblduedate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lbldirection As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblcompletiondate As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtcompdte As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtmanqty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblmanqty As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents lblassid As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtassid As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
