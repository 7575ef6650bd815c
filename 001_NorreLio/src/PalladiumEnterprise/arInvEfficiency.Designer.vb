Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvEfficiency
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the ActiveReports Designer
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvEfficiency))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.ReportInfo3 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecOpenQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecOnOrder1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecOnHand1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecDailySalesQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtintReorderQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecReorderDays1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecDaysSalesInSock1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtdecOnHandValue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.DsInvEfficiency1 = New NorreLio.PalladiumEnterprise.dsInvEfficiency()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.txtGrouping1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOpenQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOnOrder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOnHand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecDailySalesQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtintReorderQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecReorderDays1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecDaysSalesInSock1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdecOnHandValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvEfficiency1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrouping1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.ReportInfo3})
        Me.PageHeader1.Height = 0.90625!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.DistinctField = ""
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.SummaryGroup = ""
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.000333339!
        Me.CoName1.Width = 10.676!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Sales Quantity Range: "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text6.Height = 0.1776667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "frmrptinv"
        Me.Text6.Top = 0.369!
        Me.Text6.Width = 10.676!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0!
        Me.ReportInfo1.Width = 10.676!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.671!
        Me.Label1.Width = 1.0!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.04!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.671!
        Me.Label2.Width = 1.969!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.049!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Open Qty"
        Me.Label3.Top = 0.671!
        Me.Label3.Width = 0.9380004!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.037!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "On Order"
        Me.Label4.Top = 0.671!
        Me.Label4.Width = 0.9380007!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.015!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "On Hand"
        Me.Label5.Top = 0.671!
        Me.Label5.Width = 0.9380007!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.971!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Daily Sales Qty"
        Me.Label6.Top = 0.671!
        Me.Label6.Width = 0.9380007!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 7.949!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Reorder Qty"
        Me.Label7.Top = 0.671!
        Me.Label7.Width = 0.9379997!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 8.927!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label8.Text = "Reorder Days"
        Me.Label8.Top = 0.671!
        Me.Label8.Width = 0.9379997!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 9.905001!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label9.Text = "Days Sales In Stock"
        Me.Label9.Top = 0.671!
        Me.Label9.Width = 0.771!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 5.993001!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label10.Text = "On Hand Value"
        Me.Label10.Top = 0.671!
        Me.Label10.Width = 0.9380007!
        '
        'ReportInfo3
        '
        Me.ReportInfo3.FormatString = "Inventory Efficiency Report"
        Me.ReportInfo3.Height = 0.15!
        Me.ReportInfo3.Left = 0!
        Me.ReportInfo3.Name = "ReportInfo3"
        Me.ReportInfo3.Style = ""
        Me.ReportInfo3.Top = 0.219!
        Me.ReportInfo3.Width = 10.676!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtNumber1, Me.txtDescription1, Me.txtdecOpenQty1, Me.txtdecOnOrder1, Me.txtdecOnHand1, Me.txtdecDailySalesQty1, Me.txtintReorderQty1, Me.txtdecReorderDays1, Me.txtdecDaysSalesInSock1, Me.txtdecOnHandValue1})
        Me.Detail1.Height = 0.15!
        Me.Detail1.Name = "Detail1"
        '
        'txtNumber1
        '
        Me.txtNumber1.DataField = "strNumber"
        Me.txtNumber1.Height = 0.15!
        Me.txtNumber1.Left = 0!
        Me.txtNumber1.Name = "txtNumber1"
        Me.txtNumber1.Text = "txtNumber1"
        Me.txtNumber1.Top = 0!
        Me.txtNumber1.Width = 1.0!
        '
        'txtDescription1
        '
        Me.txtDescription1.DataField = "strDescription"
        Me.txtDescription1.Height = 0.15!
        Me.txtDescription1.Left = 1.04!
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.Text = "txtDescription1"
        Me.txtDescription1.Top = 0!
        Me.txtDescription1.Width = 1.969!
        '
        'txtdecOpenQty1
        '
        Me.txtdecOpenQty1.DataField = "decOpenQty"
        Me.txtdecOpenQty1.Height = 0.15!
        Me.txtdecOpenQty1.Left = 3.049!
        Me.txtdecOpenQty1.Name = "txtdecOpenQty1"
        Me.txtdecOpenQty1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecOpenQty1.Text = "txtdecOpenQty1"
        Me.txtdecOpenQty1.Top = 0!
        Me.txtdecOpenQty1.Width = 0.938!
        '
        'txtdecOnOrder1
        '
        Me.txtdecOnOrder1.DataField = "decOnOrder"
        Me.txtdecOnOrder1.Height = 0.15!
        Me.txtdecOnOrder1.Left = 4.037!
        Me.txtdecOnOrder1.Name = "txtdecOnOrder1"
        Me.txtdecOnOrder1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecOnOrder1.Text = "txtdecOnOrder1"
        Me.txtdecOnOrder1.Top = 0!
        Me.txtdecOnOrder1.Width = 0.9380002!
        '
        'txtdecOnHand1
        '
        Me.txtdecOnHand1.DataField = "decOnHand"
        Me.txtdecOnHand1.Height = 0.15!
        Me.txtdecOnHand1.Left = 5.015!
        Me.txtdecOnHand1.Name = "txtdecOnHand1"
        Me.txtdecOnHand1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecOnHand1.Text = "txtdecOnHand1"
        Me.txtdecOnHand1.Top = 0!
        Me.txtdecOnHand1.Width = 0.9380002!
        '
        'txtdecDailySalesQty1
        '
        Me.txtdecDailySalesQty1.DataField = "decDailySalesQty"
        Me.txtdecDailySalesQty1.Height = 0.15!
        Me.txtdecDailySalesQty1.Left = 6.971!
        Me.txtdecDailySalesQty1.Name = "txtdecDailySalesQty1"
        Me.txtdecDailySalesQty1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecDailySalesQty1.Text = "txtdecDailySalesQty1"
        Me.txtdecDailySalesQty1.Top = 0!
        Me.txtdecDailySalesQty1.Width = 0.9379997!
        '
        'txtintReorderQty1
        '
        Me.txtintReorderQty1.DataField = "intReorderQty"
        Me.txtintReorderQty1.Height = 0.15!
        Me.txtintReorderQty1.Left = 7.949!
        Me.txtintReorderQty1.Name = "txtintReorderQty1"
        Me.txtintReorderQty1.OutputFormat = resources.GetString("txtintReorderQty1.OutputFormat")
        Me.txtintReorderQty1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtintReorderQty1.Text = "txtintReorderQty1"
        Me.txtintReorderQty1.Top = 0!
        Me.txtintReorderQty1.Width = 0.9379997!
        '
        'txtdecReorderDays1
        '
        Me.txtdecReorderDays1.DataField = "decReorderDays"
        Me.txtdecReorderDays1.Height = 0.15!
        Me.txtdecReorderDays1.Left = 8.927!
        Me.txtdecReorderDays1.Name = "txtdecReorderDays1"
        Me.txtdecReorderDays1.OutputFormat = resources.GetString("txtdecReorderDays1.OutputFormat")
        Me.txtdecReorderDays1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecReorderDays1.Text = "txtdecReorderDays1"
        Me.txtdecReorderDays1.Top = 0!
        Me.txtdecReorderDays1.Width = 0.9379997!
        '
        'txtdecDaysSalesInSock1
        '
        Me.txtdecDaysSalesInSock1.DataField = "decDaysSalesInSock"
        Me.txtdecDaysSalesInSock1.Height = 0.15!
        Me.txtdecDaysSalesInSock1.Left = 9.905001!
        Me.txtdecDaysSalesInSock1.Name = "txtdecDaysSalesInSock1"
        Me.txtdecDaysSalesInSock1.OutputFormat = resources.GetString("txtdecDaysSalesInSock1.OutputFormat")
        Me.txtdecDaysSalesInSock1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecDaysSalesInSock1.Text = "txtdecDaysSalesInSock1"
        Me.txtdecDaysSalesInSock1.Top = 0!
        Me.txtdecDaysSalesInSock1.Width = 0.7709999!
        '
        'txtdecOnHandValue1
        '
        Me.txtdecOnHandValue1.DataField = "decOnHandValue"
        Me.txtdecOnHandValue1.Height = 0.15!
        Me.txtdecOnHandValue1.Left = 5.993001!
        Me.txtdecOnHandValue1.Name = "txtdecOnHandValue1"
        Me.txtdecOnHandValue1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtdecOnHandValue1.Text = "txtdecOnHandValue1"
        Me.txtdecOnHandValue1.Top = 0!
        Me.txtdecOnHandValue1.Width = 0.9380002!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.PageFooter1.Height = 0.34375!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.104!
        Me.ReportInfo2.Width = 10.676!
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" &
    "align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowra" &
    "p"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.104!
        Me.Text14.Width = 10.676!
        '
        'DsInvEfficiency1
        '
        Me.DsInvEfficiency1.DataSetName = "dsInvEfficiency"
        Me.DsInvEfficiency1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtGrouping1})
        Me.GroupHeader1.DataField = "Grouping"
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'txtGrouping1
        '
        Me.txtGrouping1.DataField = "Grouping"
        Me.txtGrouping1.Height = 0.2!
        Me.txtGrouping1.Left = 0!
        Me.txtGrouping1.Name = "txtGrouping1"
        Me.txtGrouping1.Style = "font-size: 10pt; font-weight: bold; ddo-char-set: 1"
        Me.txtGrouping1.Text = "txtGrouping1"
        Me.txtGrouping1.Top = 0.05!
        Me.txtGrouping1.Width = 10.676!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.Visible = False
        '
        'arInvEfficiency
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvEfficiency"
        Me.DataSource = Me.DsInvEfficiency1
        Me.PageSettings.Margins.Bottom = 0.19!
        Me.PageSettings.Margins.Left = 0.24!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 10.71117!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
            ": Black; ddo-char-set: 204; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ReportInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOpenQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOnOrder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOnHand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecDailySalesQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtintReorderQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecReorderDays1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecDaysSalesInSock1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdecOnHandValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvEfficiency1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrouping1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsInvEfficiency1 As dsInvEfficiency
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtdecOpenQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOnOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecDailySalesQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtintReorderQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecReorderDays1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtdecDaysSalesInSock1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents txtdecOnHandValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo3 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents txtGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
End Class
End Namespace
