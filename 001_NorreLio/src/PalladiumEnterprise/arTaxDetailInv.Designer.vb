Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arTaxDetailInv
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arTaxDetailInv))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Document1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.AmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TaxNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofAmtSubToTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTaxAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsTaxDetailInv1 = New Global.NorreLio.PalladiumEnterprise.dsTaxDetailInv()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportTitle = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaxNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTaxDetailInv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.JournalDate1, Me.Document1, Me.DocName1, Me.AmtSubToTax1, Me.TaxAmount1, Me.Total1, Me.TaxNumber1})
        Me.Section3.Height = 0.1583334!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'JournalDate1
        '
        Me.JournalDate1.CanGrow = False
        Me.JournalDate1.DataField = "JournalDate"
        Me.JournalDate1.Height = 0.16!
        Me.JournalDate1.Left = 0.08333334!
        Me.JournalDate1.Name = "JournalDate1"
        Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
        Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.JournalDate1.Text = "JournalDate"
        Me.JournalDate1.Top = 0.0!
        Me.JournalDate1.Width = 0.6766667!
        '
        'Document1
        '
        Me.Document1.DataField = "Document"
        Me.Document1.Height = 0.16!
        Me.Document1.Left = 0.802!
        Me.Document1.Name = "Document1"
        Me.Document1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Document1.Text = "Document"
        Me.Document1.Top = 0.0!
        Me.Document1.Width = 1.0!
        '
        'DocName1
        '
        Me.DocName1.DataField = "DocName"
        Me.DocName1.Height = 0.16!
        Me.DocName1.Left = 1.854!
        Me.DocName1.Name = "DocName1"
        Me.DocName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocName1.Text = "DocName"
        Me.DocName1.Top = 0.0!
        Me.DocName1.Width = 1.449!
        '
        'AmtSubToTax1
        '
        Me.AmtSubToTax1.CanGrow = False
        Me.AmtSubToTax1.DataField = "AmtSubToTax"
        Me.AmtSubToTax1.Height = 0.16!
        Me.AmtSubToTax1.Left = 4.5!
        Me.AmtSubToTax1.Name = "AmtSubToTax1"
        Me.AmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.AmtSubToTax1.ShrinkToFit = True
        Me.AmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.AmtSubToTax1.Text = "AmtSubToTax"
        Me.AmtSubToTax1.Top = 0.0!
        Me.AmtSubToTax1.Width = 1.084!
        '
        'TaxAmount1
        '
        Me.TaxAmount1.CanGrow = False
        Me.TaxAmount1.DataField = "TaxAmount"
        Me.TaxAmount1.Height = 0.16!
        Me.TaxAmount1.Left = 5.626!
        Me.TaxAmount1.Name = "TaxAmount1"
        Me.TaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TaxAmount1.ShrinkToFit = True
        Me.TaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TaxAmount1.Text = "TaxAmount"
        Me.TaxAmount1.Top = 0.0!
        Me.TaxAmount1.Width = 0.9720005!
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.16!
        Me.Total1.Left = 6.639!
        Me.Total1.Name = "Total1"
        Me.Total1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Total1.ShrinkToFit = True
        Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 0.0!
        Me.Total1.Width = 1.121!
        '
        'TaxNumber1
        '
        Me.TaxNumber1.DataField = "TaxNumber"
        Me.TaxNumber1.Height = 0.16!
        Me.TaxNumber1.Left = 3.355!
        Me.TaxNumber1.Name = "TaxNumber1"
        Me.TaxNumber1.Style = "background-color: White"
        Me.TaxNumber1.Text = "TaxNumber"
        Me.TaxNumber1.Top = 0.0!
        Me.TaxNumber1.Width = 1.093!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1888889!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text9, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7})
        Me.Section2.Height = 0.7777778!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.76!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.0!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.76!
        '
        'Text9
        '
        Me.Text9.DataField = "=param:ReportTitle"
        Me.Text9.Height = 0.1534722!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 0.0!
        Me.Text9.Name = "Text9"
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text9.Text = "ReportTitle"
        Me.Text9.Top = 0.3333333!
        Me.Text9.Width = 7.76!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Journal Date"
        Me.Label1.Top = 0.604!
        Me.Label1.Width = 0.677!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.167!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.802!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Document"
        Me.Label2.Top = 0.604!
        Me.Label2.Width = 1.0!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.854!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Name"
        Me.Label3.Top = 0.604!
        Me.Label3.Width = 1.449!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.5!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.ShrinkToFit = True
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label4.Text = "Amount Excluding"
        Me.Label4.Top = 0.604!
        Me.Label4.Width = 1.084!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.626!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.ShrinkToFit = True
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label5.Text = "Tax Amount"
        Me.Label5.Top = 0.604!
        Me.Label5.Width = 0.9720006!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.167!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.639!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.ShrinkToFit = True
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" &
    "owrap"
        Me.Label6.Text = "Total"
        Me.Label6.Top = 0.604!
        Me.Label6.Width = 1.121!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.167!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.355!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = ""
        Me.Label7.Text = "Tax Number"
        Me.Label7.Top = 0.604!
        Me.Label7.Width = 1.093!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3229167!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.0!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.76!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.76!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2861111!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1816667!
        Me.GroupNameType1.Left = 0.0!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.08333334!
        Me.GroupNameType1.Width = 7.76!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofAmtSubToTax1, Me.SumofTaxAmount1, Me.SumofTotal1})
        Me.GroupFooterSection1.Height = 0.3138889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofAmtSubToTax1
        '
        Me.SumofAmtSubToTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofAmtSubToTax1.CanGrow = False
        Me.SumofAmtSubToTax1.DataField = "AmtSubToTax"
        Me.SumofAmtSubToTax1.Height = 0.177!
        Me.SumofAmtSubToTax1.Left = 4.5!
        Me.SumofAmtSubToTax1.Name = "SumofAmtSubToTax1"
        Me.SumofAmtSubToTax1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofAmtSubToTax1.ShrinkToFit = True
        Me.SumofAmtSubToTax1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofAmtSubToTax1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofAmtSubToTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofAmtSubToTax1.Text = "Sum ({tblTax.AmtSubToTax}, {tblTax.Type})"
        Me.SumofAmtSubToTax1.Top = 0.0!
        Me.SumofAmtSubToTax1.Width = 1.084!
        '
        'SumofTaxAmount1
        '
        Me.SumofTaxAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTaxAmount1.CanGrow = False
        Me.SumofTaxAmount1.DataField = "TaxAmount"
        Me.SumofTaxAmount1.Height = 0.177!
        Me.SumofTaxAmount1.Left = 5.626!
        Me.SumofTaxAmount1.Name = "SumofTaxAmount1"
        Me.SumofTaxAmount1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTaxAmount1.ShrinkToFit = True
        Me.SumofTaxAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTaxAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTaxAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTaxAmount1.Text = "Sum ({tblTax.TaxAmount}, {tblTax.Type})"
        Me.SumofTaxAmount1.Top = 0.0!
        Me.SumofTaxAmount1.Width = 0.9720001!
        '
        'SumofTotal1
        '
        Me.SumofTotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotal1.CanGrow = False
        Me.SumofTotal1.DataField = "Total"
        Me.SumofTotal1.Height = 0.177!
        Me.SumofTotal1.Left = 6.639!
        Me.SumofTotal1.Name = "SumofTotal1"
        Me.SumofTotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofTotal1.ShrinkToFit = True
        Me.SumofTotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofTotal1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotal1.Text = "Sum ({tblTax.Total}, {tblTax.Type})"
        Me.SumofTotal1.Top = 0.0!
        Me.SumofTotal1.Width = 1.121!
        '
        'DsTaxDetailInv1
        '
        Me.DsTaxDetailInv1.DataSetName = "dsTaxDetailInv"
        Me.DsTaxDetailInv1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'ReportTitle
        '
        Me.ReportTitle.DefaultValue = ""
        Me.ReportTitle.Key = "ReportTitle"
        Me.ReportTitle.Prompt = Nothing
        Me.ReportTitle.PromptUser = False
        Me.ReportTitle.QueryCreated = False
        Me.ReportTitle.Tag = Nothing
        Me.ReportTitle.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arTaxDetailInv
        '
        Me.MasterReport = False
        Me.DataMember = "tblTax"
        Me.DataSource = Me.DsTaxDetailInv1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportTitle, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.78125!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Document1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaxNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofAmtSubToTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTaxAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTaxDetailInv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Document1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents AmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofAmtSubToTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTaxAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsTaxDetailInv1 As dsTaxDetailInv
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportTitle As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TaxNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
