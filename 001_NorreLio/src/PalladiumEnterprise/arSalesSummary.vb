' Prints a sales summary from the tblSalesSummary table of a dsSalesSummary dataset. The page
' header shows the company name, a date-range caption and column headings. Each detail row shows
' date, document, name, reference and the excl, tax and incl amounts, and the report footer adds
' grand totals of the three amounts. Callers set the parameters before running, since PromptUser
' is off. ReportStart picks the number formats before any row is formatted, then Section3_Format
' sets or clears the Incl link for each row.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arSalesSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arSalesSummary))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtDate = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtDocument = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtName = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtReference = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtExcl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtTax = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtIncl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.txtSumExcl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSumTax = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtSumIncl = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsSalesSummary1 = New NorreLio.PalladiumEnterprise.dsSalesSummary()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.EndDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExcl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIncl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumExcl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumIncl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSalesSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtDate, Me.txtDocument, Me.txtName, Me.txtReference, Me.txtExcl, Me.txtTax, Me.txtIncl})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'txtDate
        '
        Me.txtDate.CanGrow = False
        Me.txtDate.DataField = "Date"
        Me.txtDate.Height = 0.15!
        Me.txtDate.Left = 0.03472222!
        Me.txtDate.Name = "txtDate"
        Me.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat")
        Me.txtDate.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.txtDate.Text = "Date"
        Me.txtDate.Top = 0.0!
        Me.txtDate.Width = 0.7812778!
        '
        'txtDocument
        '
        Me.txtDocument.CanGrow = False
        Me.txtDocument.DataField = "Document"
        Me.txtDocument.Height = 0.15!
        Me.txtDocument.Left = 0.8586852!
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.txtDocument.Text = "Document"
        Me.txtDocument.Top = 0.0!
        Me.txtDocument.Width = 1.031315!
        '
        'txtName
        '
        Me.txtName.DataField = "Name"
        Me.txtName.Height = 0.15!
        Me.txtName.Left = 1.922898!
        Me.txtName.Name = "txtName"
        Me.txtName.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.txtName.Text = "Name"
        Me.txtName.Top = 0.0!
        Me.txtName.Width = 2.177102!
        '
        'txtReference
        '
        Me.txtReference.DataField = "Reference"
        Me.txtReference.Height = 0.15!
        Me.txtReference.Left = 4.143111!
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Text = "Reference"
        Me.txtReference.Top = 0.0!
        Me.txtReference.Width = 0.802!
        '
        'txtExcl
        '
        Me.txtExcl.DataField = "Excl"
        Me.txtExcl.Height = 0.15!
        Me.txtExcl.Left = 4.997074!
        Me.txtExcl.Name = "txtExcl"
        Me.txtExcl.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtExcl.Text = "Excl"
        Me.txtExcl.Top = 3.72529E-09!
        Me.txtExcl.Width = 0.8850732!
        '
        'txtTax
        '
        Me.txtTax.DataField = "Tax"
        Me.txtTax.Height = 0.15!
        Me.txtTax.Left = 5.937!
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtTax.Text = "Tax"
        Me.txtTax.Top = 0.0!
        Me.txtTax.Width = 0.8850732!
        '
        'txtIncl
        '
        Me.txtIncl.DataField = "Incl"
        Me.txtIncl.Height = 0.15!
        Me.txtIncl.Left = 6.865!
        Me.txtIncl.Name = "txtIncl"
        Me.txtIncl.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtIncl.Text = "Incl"
        Me.txtIncl.Top = 3.72529E-09!
        Me.txtIncl.Width = 0.8850732!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtSumExcl, Me.txtSumTax, Me.txtSumIncl})
        Me.Section4.Height = 0.3770833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'txtSumExcl
        '
        Me.txtSumExcl.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.txtSumExcl.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSumExcl.DataField = "Excl"
        Me.txtSumExcl.Height = 0.15!
        Me.txtSumExcl.Left = 4.997!
        Me.txtSumExcl.Name = "txtSumExcl"
        Me.txtSumExcl.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtSumExcl.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtSumExcl.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtSumExcl.Text = "Excl"
        Me.txtSumExcl.Top = 0.061!
        Me.txtSumExcl.Width = 0.8850737!
        '
        'txtSumTax
        '
        Me.txtSumTax.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.txtSumTax.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSumTax.DataField = "Tax"
        Me.txtSumTax.Height = 0.15!
        Me.txtSumTax.Left = 5.937!
        Me.txtSumTax.Name = "txtSumTax"
        Me.txtSumTax.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtSumTax.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtSumTax.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtSumTax.Text = "Tax"
        Me.txtSumTax.Top = 0.061!
        Me.txtSumTax.Width = 0.8850732!
        '
        'txtSumIncl
        '
        Me.txtSumIncl.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.txtSumIncl.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtSumIncl.DataField = "Incl"
        Me.txtSumIncl.Height = 0.15!
        Me.txtSumIncl.Left = 6.865!
        Me.txtSumIncl.Name = "txtSumIncl"
        Me.txtSumIncl.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtSumIncl.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtSumIncl.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtSumIncl.Text = "Incl"
        Me.txtSumIncl.Top = 0.061!
        Me.txtSumIncl.Width = 0.8850732!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text11, Me.CoName1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.ReportInfo1})
        Me.Section2.Height = 0.80625!
        Me.Section2.Name = "Section2"
        '
        'Text11
        '
        Me.Text11.DataField = "=""Sales Summary: "" + param:StartDate + "" to "" + param:EndDate"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.0!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text11.Text = "Sales Summary: [StartDate] to [EndDate]"
        Me.Text11.Top = 0.283!
        Me.Text11.Width = 7.75!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.01388889!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.736112!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.03500009!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.625!
        Me.Label1.Width = 0.781!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.859!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Document"
        Me.Label2.Top = 0.625!
        Me.Label2.Width = 1.031!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.923!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Name"
        Me.Label3.Top = 0.625!
        Me.Label3.Width = 2.177!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 4.143!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Reference"
        Me.Label4.Top = 0.625!
        Me.Label4.Width = 0.8020002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.997!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Excl"
        Me.Label5.Top = 0.625!
        Me.Label5.Width = 0.8850737!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.936962!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Tax"
        Me.Label6.Top = 0.625!
        Me.Label6.Width = 0.8850732!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.865!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label7.Text = "Incl"
        Me.Label7.Top = 0.625!
        Me.Label7.Width = 0.8850732!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.01399994!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right; white-space: inherit; ddo-wrap-mode: inherit"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.736!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.ReportInfo2})
        Me.Section5.Height = 0.325!
        Me.Section5.Name = "Section5"
        '
        'Text7
        '
        Me.Text7.DataField = "=param:ReportFooter"
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.0!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text7.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.vendor.example)"
        Me.Text7.Top = 0.083!
        Me.Text7.Width = 7.750333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.014!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.736001!
        '
        'DsSalesSummary1
        '
        Me.DsSalesSummary1.DataSetName = "dsSalesSummary"
        Me.DsSalesSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'EndDate
        '
        Me.EndDate.DefaultValue = ""
        Me.EndDate.Key = "EndDate"
        Me.EndDate.Prompt = Nothing
        Me.EndDate.PromptUser = False
        Me.EndDate.QueryCreated = False
        Me.EndDate.Tag = Nothing
        Me.EndDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arSalesSummary
        '
        Me.MasterReport = False
        Me.DataMember = "tblSalesSummary"
        Me.DataSource = Me.DsSalesSummary1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.EndDate, Me.ReportFooter, Me.DecimalPlaces})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-" &
            "size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExcl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIncl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumExcl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumIncl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSalesSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Detail band; KeepTogether stops one row from splitting across pages.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents txtDate As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtDocument As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtName As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Report header; it is set invisible, so it prints nothing.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    ''' Report footer holding the grand totals; it is added to Sections after the page footer.
    ''' </summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' Caption built by joining the StartDate and EndDate parameters, which are Strings, so dates
    ''' appear exactly as the caller passed them.
    ''' </summary>
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    ''' <summary>
    ''' Bound to the ReportFooter parameter, so its designer text shows only at design time.
    ''' </summary>
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Friend, so code in the assembly can fill tblSalesSummary before the report runs.
    ''' </summary>
    Friend WithEvents DsSalesSummary1 As NorreLio.PalladiumEnterprise.dsSalesSummary
    Private WithEvents txtReference As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtExcl As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtTax As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtIncl As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Read through param: expressions in CoName1, Text11 and Text7; DecimalPlaces is read in code
    ''' at ReportStart instead.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents EndDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Each total binds the same field as its detail column and sums every row as a grand total. It
    ''' shares that column's Left and width, so the figures line up.
    ''' </summary>
    Private WithEvents txtSumExcl As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSumTax As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtSumIncl As GrapeCity.ActiveReports.SectionReportModel.TextBox

    ''' <summary>
    ''' DecimalPlaces is a String parameter defaulting to "0". Only a value equal to 2 gives two
    ''' decimals; any other value gives whole numbers, e.g. 1234.5 prints as 1,235.
    ''' </summary>
    Private Sub arSalesSummary_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' The String parameter is compared with the Integer 2, so VB converts it first; with "2",
        ' 1234.5 prints as 1,234.50.
        If DecimalPlaces.Value = 2 Then
            Me.txtExcl.OutputFormat = "#,##0.00"
            Me.txtTax.OutputFormat = "#,##0.00"
            Me.txtIncl.OutputFormat = "#,##0.00"
            ' Totals take the same format as their detail columns, so the two stay consistent.
            Me.txtSumExcl.OutputFormat = "#,##0.00"
            Me.txtSumTax.OutputFormat = "#,##0.00"
            Me.txtSumIncl.OutputFormat = "#,##0.00"
        Else
            ' The default "0" lands here, as does any value other than 2.
            Me.txtExcl.OutputFormat = "#,##0"
            Me.txtTax.OutputFormat = "#,##0"
            Me.txtIncl.OutputFormat = "#,##0"
            Me.txtSumExcl.OutputFormat = "#,##0"
            Me.txtSumTax.OutputFormat = "#,##0"
            Me.txtSumIncl.OutputFormat = "#,##0"
        End If
    End Sub


    ''' <summary>
    ''' Runs for each detail row after ReportStart has set the formats, reading that row's bound
    ''' Incl and Document fields.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Only rows with a non-zero Incl amount and a non-empty Document get a link. VB And
        ' evaluates both sides, so Document is read even when Incl is zero.
        If Me.Fields.Item("Incl").Value <> 0 And Me.Fields.Item("Document").Value <> "" Then
            ' The link target is the raw Document value, not a URL, so whatever handles the
            ' viewer's hyperlink event must interpret it.
            Me.txtIncl.HyperLink = Me.Fields.Item("Document").Value

        Else
            ' The same text box formats every detail row, so the link must be cleared here or a
            ' link from an earlier row would carry over to this one.
            Me.txtIncl.HyperLink = Nothing

        End If


    End Sub

End Class
End Namespace
