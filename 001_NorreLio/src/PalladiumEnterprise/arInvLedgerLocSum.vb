' Builds and formats a landscape section report of inventory ledger totals. Each part gets one
' detail line with opening, in, out and on-hand quantities and values, a bold heading line prints
' when the Grouping value changes, and a grand total of Balance prints at the end. The constructor
' builds every section and control, and the caller fills the tblInvLedger table of DsInvLedgerSum1
' and may set the five parameters. Three handlers then run in order: ReportStart sets money
' formats once, Section3_Format reshapes each detail row, and Section4_Format adjusts the grand
' total. Header and footer text reads parameters by key inside DataField expressions, so those
' keys and expressions must stay in step.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Landscape A4 summary bound to tblInvLedger of DsInvLedgerSum1. Detail rows are grouped on the
''' Grouping field, so rows should arrive sorted by it, or a group heading will print more than
''' once. The five parameters are strings and are printed as passed, including the dates.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arInvLedgerLocSum
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' InitializeComponent must run here, before any event fires, because every handler below reads
    ''' text boxes it creates and binds.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Passes straight to the base class and releases nothing of its own.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvLedgerLocSum))
      Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
      Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.OpenQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.QtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.QtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.OnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.OpenVal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.ValIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.ValOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
      Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
      Me.SumofBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
      Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
      Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
      Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
      Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
      Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
      Me.GroupNameGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
      Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
      Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
      Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter
      Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
      Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
      Me.Location = New GrapeCity.ActiveReports.SectionReportModel.Parameter
      Me.DsInvLedgerSum1 = New NorreLio.PalladiumEnterprise.dsInvLedgerSum
      CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.OpenQty1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.OpenVal1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ValIn1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ValOut1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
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
      CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.DsInvLedgerSum1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
      '
      'Section3
      '
      Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.OpenQty1, Me.QtyIn1, Me.QtyOut1, Me.OnHand1, Me.OpenVal1, Me.ValIn1, Me.ValOut1, Me.Balance1})
      Me.Section3.Height = 0.15!
      Me.Section3.KeepTogether = True
      Me.Section3.Name = "Section3"
      '
      'PartNumber1
      '
      Me.PartNumber1.DataField = "PartNumber"
      Me.PartNumber1.Height = 0.15!
      Me.PartNumber1.Left = 0.08333334!
      Me.PartNumber1.Name = "PartNumber1"
      Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
      Me.PartNumber1.Text = "PartNumber"
      Me.PartNumber1.Top = 0.0!
      Me.PartNumber1.Width = 1.270833!
      '
      'Description1
      '
      Me.Description1.DataField = "Description"
      Me.Description1.Height = 0.15!
      Me.Description1.Left = 1.395833!
      Me.Description1.Name = "Description1"
      Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
      Me.Description1.Text = "Description"
      Me.Description1.Top = 0.0!
      Me.Description1.Width = 2.489167!
      '
      'OpenQty1
      '
      Me.OpenQty1.CanGrow = False
      Me.OpenQty1.DataField = "OpenQty"
      Me.OpenQty1.Height = 0.15!
      Me.OpenQty1.Left = 3.917!
      Me.OpenQty1.Name = "OpenQty1"
      Me.OpenQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.OpenQty1.Text = "OpenQty"
      Me.OpenQty1.Top = 0.0!
      Me.OpenQty1.Width = 0.8540001!
      '
      'QtyIn1
      '
      Me.QtyIn1.CanGrow = False
      Me.QtyIn1.DataField = "QtyIn"
      Me.QtyIn1.Height = 0.15!
      Me.QtyIn1.Left = 4.823!
      Me.QtyIn1.Name = "QtyIn1"
      Me.QtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.QtyIn1.Text = "QtyIn"
      Me.QtyIn1.Top = 0.0!
      Me.QtyIn1.Width = 0.7599998!
      '
      'QtyOut1
      '
      Me.QtyOut1.CanGrow = False
      Me.QtyOut1.DataField = "QtyOut"
      Me.QtyOut1.Height = 0.15!
      Me.QtyOut1.Left = 5.635!
      Me.QtyOut1.Name = "QtyOut1"
      Me.QtyOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.QtyOut1.Text = "QtyOut"
      Me.QtyOut1.Top = 0.0!
      Me.QtyOut1.Width = 0.8639998!
      '
      'OnHand1
      '
      Me.OnHand1.CanGrow = False
      Me.OnHand1.DataField = "OnHand"
      Me.OnHand1.Height = 0.15!
      Me.OnHand1.Left = 6.531!
      Me.OnHand1.Name = "OnHand1"
      Me.OnHand1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.OnHand1.Text = "OnHand"
      Me.OnHand1.Top = 0.0!
      Me.OnHand1.Width = 0.9060001!
      '
      'OpenVal1
      '
      Me.OpenVal1.CanGrow = False
      Me.OpenVal1.DataField = "OpenVal"
      Me.OpenVal1.Height = 0.15!
      Me.OpenVal1.Left = 7.49!
      Me.OpenVal1.Name = "OpenVal1"
      Me.OpenVal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.OpenVal1.Text = "OpenVal"
      Me.OpenVal1.Top = 0.0!
      Me.OpenVal1.Width = 0.947!
      '
      'ValIn1
      '
      Me.ValIn1.CanGrow = False
      Me.ValIn1.DataField = "ValIn"
      Me.ValIn1.Height = 0.15!
      Me.ValIn1.Left = 8.46875!
      Me.ValIn1.Name = "ValIn1"
      Me.ValIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.ValIn1.Text = "ValIn"
      Me.ValIn1.Top = 0.0!
      Me.ValIn1.Width = 0.8642505!
      '
      'ValOut1
      '
      Me.ValOut1.CanGrow = False
      Me.ValOut1.DataField = "ValOut"
      Me.ValOut1.Height = 0.15!
      Me.ValOut1.Left = 9.375!
      Me.ValOut1.Name = "ValOut1"
      Me.ValOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.ValOut1.Text = "ValOut"
      Me.ValOut1.Top = 0.0!
      Me.ValOut1.Width = 0.865001!
      '
      'Balance1
      '
      Me.Balance1.CanGrow = False
      Me.Balance1.DataField = "Balance"
      Me.Balance1.Height = 0.15!
      Me.Balance1.Left = 10.28125!
      Me.Balance1.Name = "Balance1"
      Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
      Me.Balance1.Text = "Balance"
      Me.Balance1.Top = 0.0!
      Me.Balance1.Width = 0.8541667!
      '
      'Section1
      '
      Me.Section1.Height = 0.03819444!
      Me.Section1.Name = "Section1"
      Me.Section1.Visible = False
      '
      'Section4
      '
      Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofBalance1})
      Me.Section4.Height = 0.3402778!
      Me.Section4.KeepTogether = True
      Me.Section4.Name = "Section4"
      '
      'SumofBalance1
      '
      Me.SumofBalance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
      Me.SumofBalance1.CanGrow = False
      Me.SumofBalance1.DataField = "Balance"
      Me.SumofBalance1.Height = 0.15!
      Me.SumofBalance1.Left = 10.281!
      Me.SumofBalance1.Name = "SumofBalance1"
      Me.SumofBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
          "space: nowrap; ddo-wrap-mode: nowrap"
      Me.SumofBalance1.SummaryGroup = "Section1"
      Me.SumofBalance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
      Me.SumofBalance1.Text = "Sum ({tblInvLedger.Balance})"
      Me.SumofBalance1.Top = 0.083!
      Me.SumofBalance1.Width = 0.8540001!
      '
      'Section2
      '
      Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text12, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10})
      Me.Section2.Height = 0.848!
      Me.Section2.Name = "Section2"
      '
      'CoName1
      '
      Me.CoName1.CanGrow = False
      Me.CoName1.DataField = "=param:CoName"
      Me.CoName1.Height = 0.2291667!
      Me.CoName1.Left = 0.083!
      Me.CoName1.Name = "CoName1"
      Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
          "align: left"
      Me.CoName1.Text = "'= rpt.mpCoName"
      Me.CoName1.Top = 0.08333334!
      Me.CoName1.Width = 11.052!
      '
      'ReportInfo1
      '
      Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
      Me.ReportInfo1.Height = 0.2!
      Me.ReportInfo1.Left = 0.083!
      Me.ReportInfo1.Name = "ReportInfo1"
      Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
      Me.ReportInfo1.Top = 0.083!
      Me.ReportInfo1.Width = 11.052!
      '
      'Text12
      '
      Me.Text12.DataField = "=""Inventory Ledger by Location Summary Report:""+param:Location + ""  "" + param:S" & _
          "tartDate + "" to "" + param:FinishDate "
      Me.Text12.Height = 0.1534722!
      Me.Text12.HyperLink = Nothing
      Me.Text12.Left = 0.08333334!
      Me.Text12.Name = "Text12"
      Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
      Me.Text12.Text = "Inventory Ledger by Location Summary Report: " & Global.Microsoft.VisualBasic.ChrW(10) & "{?Location}" & Global.Microsoft.VisualBasic.ChrW(10) & ": " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
      Me.Text12.Top = 0.3333333!
      Me.Text12.Width = 11.05167!
      '
      'Label1
      '
      Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label1.Height = 0.15!
      Me.Label1.HyperLink = Nothing
      Me.Label1.Left = 0.083!
      Me.Label1.Name = "Label1"
      Me.Label1.Style = "font-size: 8pt"
      Me.Label1.Text = "Number"
      Me.Label1.Top = 0.688!
      Me.Label1.Width = 1.271!
      '
      'Label2
      '
      Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label2.Height = 0.15!
      Me.Label2.HyperLink = Nothing
      Me.Label2.Left = 1.396!
      Me.Label2.Name = "Label2"
      Me.Label2.Style = "font-size: 8pt"
      Me.Label2.Text = "Description"
      Me.Label2.Top = 0.688!
      Me.Label2.Width = 2.489!
      '
      'Label3
      '
      Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label3.Height = 0.15!
      Me.Label3.HyperLink = Nothing
      Me.Label3.Left = 3.917!
      Me.Label3.Name = "Label3"
      Me.Label3.Style = "font-size: 8pt; text-align: right"
      Me.Label3.Text = "Open Qty"
      Me.Label3.Top = 0.688!
      Me.Label3.Width = 0.8540004!
      '
      'Label4
      '
      Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label4.Height = 0.15!
      Me.Label4.HyperLink = Nothing
      Me.Label4.Left = 4.823!
      Me.Label4.Name = "Label4"
      Me.Label4.Style = "font-size: 8pt; text-align: right"
      Me.Label4.Text = "Qty In"
      Me.Label4.Top = 0.688!
      Me.Label4.Width = 0.7599998!
      '
      'Label5
      '
      Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label5.Height = 0.15!
      Me.Label5.HyperLink = Nothing
      Me.Label5.Left = 5.635!
      Me.Label5.Name = "Label5"
      Me.Label5.Style = "font-size: 8pt; text-align: right"
      Me.Label5.Text = "Qty Out"
      Me.Label5.Top = 0.688!
      Me.Label5.Width = 0.8639997!
      '
      'Label6
      '
      Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label6.Height = 0.15!
      Me.Label6.HyperLink = Nothing
      Me.Label6.Left = 6.531!
      Me.Label6.Name = "Label6"
      Me.Label6.Style = "font-size: 8pt; text-align: right"
      Me.Label6.Text = "On Hand"
      Me.Label6.Top = 0.688!
      Me.Label6.Width = 0.906!
      '
      'Label7
      '
      Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label7.Height = 0.15!
      Me.Label7.HyperLink = Nothing
      Me.Label7.Left = 7.49!
      Me.Label7.Name = "Label7"
      Me.Label7.Style = "font-size: 8pt; text-align: right"
      Me.Label7.Text = "Open Value"
      Me.Label7.Top = 0.688!
      Me.Label7.Width = 0.947!
      '
      'Label8
      '
      Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label8.Height = 0.15!
      Me.Label8.HyperLink = Nothing
      Me.Label8.Left = 8.469001!
      Me.Label8.Name = "Label8"
      Me.Label8.Style = "font-size: 8pt; text-align: right"
      Me.Label8.Text = "Value In"
      Me.Label8.Top = 0.688!
      Me.Label8.Width = 0.8639992!
      '
      'Label9
      '
      Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label9.Height = 0.15!
      Me.Label9.HyperLink = Nothing
      Me.Label9.Left = 9.375334!
      Me.Label9.Name = "Label9"
      Me.Label9.Style = "font-size: 8pt; text-align: right"
      Me.Label9.Text = "Value Out"
      Me.Label9.Top = 0.688!
      Me.Label9.Width = 0.8646668!
      '
      'Label10
      '
      Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
      Me.Label10.Height = 0.15!
      Me.Label10.HyperLink = Nothing
      Me.Label10.Left = 10.281!
      Me.Label10.Name = "Label10"
      Me.Label10.Style = "font-size: 8pt; text-align: right"
      Me.Label10.Text = "Balance"
      Me.Label10.Top = 0.688!
      Me.Label10.Width = 0.8540001!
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
      Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
          "-align: right"
      Me.Text14.Text = "Powered by Obberen® - ©2017 (www.obberen.example)"
      Me.Text14.Top = 0.083!
      Me.Text14.Width = 11.05233!
      '
      'ReportInfo2
      '
      Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
      Me.ReportInfo2.Height = 0.1979167!
      Me.ReportInfo2.Left = 0.083!
      Me.ReportInfo2.Name = "ReportInfo2"
      Me.ReportInfo2.Style = "font-size: 8pt; ddo-char-set: 1"
      Me.ReportInfo2.Top = 0.08263889!
      Me.ReportInfo2.Width = 11.052!
      '
      'GroupHeaderSection1
      '
      Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameGrouping1})
      Me.GroupHeaderSection1.DataField = "Grouping"
      Me.GroupHeaderSection1.Height = 0.1534722!
      Me.GroupHeaderSection1.KeepTogether = True
      Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
      '
      'GroupNameGrouping1
      '
      Me.GroupNameGrouping1.CanGrow = False
      Me.GroupNameGrouping1.DataField = "Grouping"
      Me.GroupNameGrouping1.Height = 0.1534722!
      Me.GroupNameGrouping1.Left = 0.0!
      Me.GroupNameGrouping1.Name = "GroupNameGrouping1"
      Me.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left"
      Me.GroupNameGrouping1.Text = "GroupName Grouping"
      Me.GroupNameGrouping1.Top = 0.0!
      Me.GroupNameGrouping1.Width = 11.135!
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
      'Location
      '
      Me.Location.DefaultValue = ""
      Me.Location.Key = "Location"
      Me.Location.Prompt = Nothing
      Me.Location.PromptUser = False
      Me.Location.QueryCreated = False
      Me.Location.Tag = Nothing
      Me.Location.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
      '
      'DsInvLedgerSum1
      '
      Me.DsInvLedgerSum1.DataSetName = "dsInvLedgerSum"
      Me.DsInvLedgerSum1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
      '
      'arInvLedgerLocSum
      '
      Me.MasterReport = False
      Me.DataMember = "tblInvLedger"
      Me.DataSource = Me.DsInvLedgerSum1
      Me.PageSettings.DefaultPaperSize = False
      Me.PageSettings.Margins.Bottom = 0.1666667!
      Me.PageSettings.Margins.Left = 0.1666667!
      Me.PageSettings.Margins.Right = 0.1680555!
      Me.PageSettings.Margins.Top = 0.1680555!
      Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
      Me.PageSettings.PaperHeight = 11.69291!
      Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
      Me.PageSettings.PaperWidth = 8.268056!
      Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.Location})
      Me.PrintWidth = 11.35694!
      Me.Sections.Add(Me.Section1)
      Me.Sections.Add(Me.Section2)
      Me.Sections.Add(Me.GroupHeaderSection1)
      Me.Sections.Add(Me.Section3)
      Me.Sections.Add(Me.GroupFooterSection1)
      Me.Sections.Add(Me.Section5)
      Me.Sections.Add(Me.Section4)
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
              "-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
      Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
      CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.OpenQty1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.OnHand1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.OpenVal1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ValIn1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ValOut1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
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
      CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.GroupNameGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.DsInvLedgerSum1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OpenQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents OpenVal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Hidden report header with almost no height. It exists so that SumofBalance1 can name it as
    ''' its summary group and total across the whole report.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Bound to the same Balance field as Balance1, but it sits in the report footer and sums every
    ''' row.
    ''' </summary>
    Private WithEvents SumofBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' A Label whose DataField expression joins the Location, StartDate and FinishDate parameters
    ''' with "+" into one title line, so all three must stay string parameters.
    ''' </summary>
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    ''' <summary>
    ''' Shows the ReportFooter parameter through "=param:ReportFooter", right-aligned on the same
    ''' footer strip where ReportInfo2 prints the run time on the left.
    ''' </summary>
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Has no controls, so it only leaves a blank gap of about 0.15 inch after each group.
    ''' </summary>
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Its Key "CoName" is what "=param:CoName" in CoName1 refers to, so renaming the Key without
    ''' editing that expression breaks the heading.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' StartDate and FinishDate are typed as String, so no date parsing or date formatting takes
    ''' place before they reach Text12.
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Location As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' This DataSet is the report's DataSource, with tblInvLedger as the DataMember. Being Friend,
    ''' it can be filled by code in the same assembly before the report runs.
    ''' </summary>
    Friend WithEvents DsInvLedgerSum1 As NorreLio.PalladiumEnterprise.dsInvLedgerSum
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
    ''' <summary>
    ''' Prints "Page N of M" right-aligned on the same line as the company name in the page header.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    Private Sub arInvLedgerLocSum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimals. Any other setting, 3 included, prints
        ' money columns as whole numbers. This is set once for the whole run, while the quantity
        ' formats are chosen per row in Section3_Format.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            ' For example, with the setting at 2, a balance of 1234.56 prints as "1,234.56".
            SumofBalance1.OutputFormat = "#,##0.00"
            OpenVal1.OutputFormat = "#,##0.00"
            ValIn1.OutputFormat = "#,##0.00"
            ValOut1.OutputFormat = "#,##0.00"
            Balance1.OutputFormat = "#,##0.00"
        Else
            ' For example, with any other setting, 1234.56 prints as "1,235", because the format
            ' has no decimal places.
            SumofBalance1.OutputFormat = "#,##0"
            OpenVal1.OutputFormat = "#,##0"
            ValIn1.OutputFormat = "#,##0"
            ValOut1.OutputFormat = "#,##0"
            Balance1.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Runs for every detail row before it is drawn, so formats chosen for one row do not carry
    ''' over to the next.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Quantity columns show the fewest decimals, from 0 to 3, that hold the value exactly. For
        ' example, 12 prints as "12", 2.25 as "2.25" (rounding to 1 place gives 2.2, which does
        ' not match), and 1.23456 falls through to 3 places and prints as "1.235". The same
        ' four-step ladder is repeated for QtyIn, QtyOut and OnHand, so a change to one should be
        ' made to all four.
        If Math.Round(Fields("OpenQty").Value, 0) = Fields("OpenQty").Value Then
            ' Value receives the rounded number and not the raw field, so the printed figure and
            ' the zero test further down see the same value.
            OpenQty1.OutputFormat = "#,##0"
            OpenQty1.Value = Math.Round(Fields("OpenQty").Value, 0)
        Else
            If Math.Round(Fields("OpenQty").Value, 1) = Fields("OpenQty").Value Then
                OpenQty1.OutputFormat = "#,##0.0"
                OpenQty1.Value = Math.Round(Fields("OpenQty").Value, 1)
            Else
                If Math.Round(Fields("OpenQty").Value, 2) = Fields("OpenQty").Value Then
                    OpenQty1.OutputFormat = "#,##0.00"
                    OpenQty1.Value = Math.Round(Fields("OpenQty").Value, 2)
                Else
                    ' Math.Round with no mode argument rounds halves to even. As a Decimal, 1.2345
                    ' therefore becomes 1.234 rather than 1.235.
                    OpenQty1.OutputFormat = "#,##0.000"
                    OpenQty1.Value = Math.Round(Fields("OpenQty").Value, 3)
                End If
            End If
        End If
        If Math.Round(Fields("QtyIn").Value, 0) = Fields("QtyIn").Value Then
            QtyIn1.OutputFormat = "#,##0"
            QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 0)
        Else
            If Math.Round(Fields("QtyIn").Value, 1) = Fields("QtyIn").Value Then
                QtyIn1.OutputFormat = "#,##0.0"
                QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 1)
            Else
                If Math.Round(Fields("QtyIn").Value, 2) = Fields("QtyIn").Value Then
                    QtyIn1.OutputFormat = "#,##0.00"
                    QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 2)
                Else
                    QtyIn1.OutputFormat = "#,##0.000"
                    QtyIn1.Value = Math.Round(Fields("QtyIn").Value, 3)
                End If
            End If
        End If
        If Math.Round(Fields("QtyOut").Value, 0) = Fields("QtyOut").Value Then
            QtyOut1.OutputFormat = "#,##0"
            QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 0)
        Else
            If Math.Round(Fields("QtyOut").Value, 1) = Fields("QtyOut").Value Then
                QtyOut1.OutputFormat = "#,##0.0"
                QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 1)
            Else
                If Math.Round(Fields("QtyOut").Value, 2) = Fields("QtyOut").Value Then
                    QtyOut1.OutputFormat = "#,##0.00"
                    QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 2)
                Else
                    QtyOut1.OutputFormat = "#,##0.000"
                    QtyOut1.Value = Math.Round(Fields("QtyOut").Value, 3)
                End If
            End If
        End If
        If Math.Round(Fields("OnHand").Value, 0) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 0)
        Else
            If Math.Round(Fields("OnHand").Value, 1) = Fields("OnHand").Value Then
                OnHand1.OutputFormat = "#,##0.0"
                OnHand1.Value = Math.Round(Fields("OnHand").Value, 1)
            Else
                If Math.Round(Fields("OnHand").Value, 2) = Fields("OnHand").Value Then
                    OnHand1.OutputFormat = "#,##0.00"
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 2)
                Else
                    OnHand1.OutputFormat = "#,##0.000"
                    OnHand1.Value = Math.Round(Fields("OnHand").Value, 3)
                End If
            End If
        End If
        ' These zero checks read the rounded Value set above, not the raw field, so they must stay
        ' after the rounding. A quantity such as 0.0004 rounds to 0 and prints as "-".
        If OpenQty1.Value = 0 Then
            ' From here on Value holds a String, so the numeric OutputFormat chosen above no
            ' longer affects what prints.
            OpenQty1.Value = "-"
        End If
        If QtyIn1.Value = 0 Then
            QtyIn1.Value = "-"
        End If
        If QtyOut1.Value = 0 Then
            QtyOut1.Value = "-"
        End If
        If OnHand1.Value = 0 Then
            OnHand1.Value = "-"
        End If
        ' Value columns keep their bound numeric Value and only their shown Text becomes "-". The
        ' quantity columns above instead have their Value replaced by the string "-".
        If OpenVal1.Value = 0 Then
            ' Only the shown Text changes, so Value remains the bound number for any code that
            ' reads it later.
            OpenVal1.Text = "-"
        End If
        If ValIn1.Value = 0 Then
            ValIn1.Text = "-"
        End If
        If ValOut1.Value = 0 Then
            ValOut1.Text = "-"
        End If
        If Balance1.Value = 0 Then
            Balance1.Text = "-"
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' SumofBalance1 subtotals Balance over Section1, the report header, so it totals every row
        ' in the report and not one group. A zero total prints as "-".
        If SumofBalance1.Value = 0 Then
            ' A total that is exactly zero, such as when every positive balance is cancelled out
            ' by negative ones, prints as a dash instead of "0" or "0.00".
            SumofBalance1.Text = "-"
        End If
    End Sub
End Class
End Namespace
