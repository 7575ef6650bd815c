Imports System.ComponentModel
Imports System.Drawing
Imports System.Resources
Imports DDCssLib
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.PageReportModel
Imports GrapeCity.ActiveReports.Extensibility.Rendering
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Interfaces.Rendering
Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Summary description for arRecurringInvoice.
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arRecurringInvoice
    Inherits SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
            Private Sub InitializeComponent()
        Dim resources As ResourceManager = New ResourceManager(GetType(arRecurringInvoice))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.NextInvoiceDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ContractType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ContractNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustomerNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustomerName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PriceExcl2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Tax3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Price_Incl4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsRecurringInvoice = New NorreLio.PalladiumEnterprise.dsRecurringInvoice()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.NextInvoiceDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContractType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContractNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PriceExcl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tax3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Price_Incl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsRecurringInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.NextInvoiceDate1, Me.ContractType1, Me.ContractNumber1, Me.CustomerNumber1, Me.Reference1, Me.CustomerName1, Me.PriceExcl2, Me.Tax3, Me.Price_Incl4})
        Me.Section3.Height = 0.1390092!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'NextInvoiceDate1
        '
        Me.NextInvoiceDate1.DataField = "NextInvoiceDate"
        Me.NextInvoiceDate1.Height = 0.1598425!
        Me.NextInvoiceDate1.Left = 0.08346457!
        Me.NextInvoiceDate1.Name = "NextInvoiceDate1"
        Me.NextInvoiceDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.NextInvoiceDate1.Text = "Next Invoice Date"
        Me.NextInvoiceDate1.Top = -0.03149606!
        Me.NextInvoiceDate1.Width = 1.031102!
        '
        'ContractType1
        '
        Me.ContractType1.DataField = "ContractType"
        Me.ContractType1.Height = 0.1598425!
        Me.ContractType1.Left = 1.156299!
        Me.ContractType1.Name = "ContractType1"
        Me.ContractType1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.ContractType1.Text = "Contract Type"
        Me.ContractType1.Top = -0.03149606!
        Me.ContractType1.Width = 1.332701!
        '
        'ContractNumber1
        '
        Me.ContractNumber1.DataField = "ContractNumber"
        Me.ContractNumber1.Height = 0.1598425!
        Me.ContractNumber1.Left = 2.531!
        Me.ContractNumber1.Name = "ContractNumber1"
        Me.ContractNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.ContractNumber1.Text = "Contract Number"
        Me.ContractNumber1.Top = -0.03149606!
        Me.ContractNumber1.Width = 0.9060005!
        '
        'CustomerNumber1
        '
        Me.CustomerNumber1.DataField = "CustomerNumber"
        Me.CustomerNumber1.Height = 0.1598425!
        Me.CustomerNumber1.Left = 3.477!
        Me.CustomerNumber1.Name = "CustomerNumber1"
        Me.CustomerNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerNumber1.Text = "Customer Number"
        Me.CustomerNumber1.Top = -0.03149606!
        Me.CustomerNumber1.Width = 0.9900001!
        '
        'Reference1
        '
        Me.Reference1.DataField = "Reference"
        Me.Reference1.Height = 0.1598425!
        Me.Reference1.Left = 6.783!
        Me.Reference1.Name = "Reference1"
        Me.Reference1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Reference1.Text = "Reference"
        Me.Reference1.Top = -0.03149606!
        Me.Reference1.Width = 1.593!
        '
        'CustomerName1
        '
        Me.CustomerName1.DataField = "CustomerName"
        Me.CustomerName1.Height = 0.1598425!
        Me.CustomerName1.Left = 4.511!
        Me.CustomerName1.Name = "CustomerName1"
        Me.CustomerName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerName1.Text = "Customer Name"
        Me.CustomerName1.Top = -0.03149606!
        Me.CustomerName1.Width = 2.229!
        '
        'PriceExcl2
        '
        Me.PriceExcl2.DataField = "PriceExcl"
        Me.PriceExcl2.Height = 0.1598425!
        Me.PriceExcl2.Left = 8.424001!
        Me.PriceExcl2.Name = "PriceExcl2"
        Me.PriceExcl2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.PriceExcl2.Text = "PriceExcl"
        Me.PriceExcl2.Top = -0.03149606!
        Me.PriceExcl2.Width = 0.8950005!
        '
        'Tax3
        '
        Me.Tax3.DataField = "TAX"
        Me.Tax3.Height = 0.1598425!
        Me.Tax3.Left = 9.371!
        Me.Tax3.Name = "Tax3"
        Me.Tax3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Tax3.Text = "Tax"
        Me.Tax3.Top = -0.03149606!
        Me.Tax3.Width = 0.9260007!
        '
        'Price_Incl4
        '
        Me.Price_Incl4.DataField = "PriceIncl"
        Me.Price_Incl4.Height = 0.1598425!
        Me.Price_Incl4.Left = 10.343!
        Me.Price_Incl4.Name = "Price_Incl4"
        Me.Price_Incl4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Price_Incl4.Text = "PriceIncl"
        Me.Price_Incl4.Top = -0.03149606!
        Me.Price_Incl4.Width = 0.8950005!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1527778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text10, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9})
        Me.Section2.Height = 0.8166667!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2501312!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.14767!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Recurring Invoice   "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Recurring Invoice "
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 11.14667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.083!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.14727!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08346457!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Next Invoice Date"
        Me.Label1.Top = 0.6043308!
        Me.Label1.Width = 1.031102!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562992!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.156299!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Contract Type"
        Me.Label2.Top = 0.6043308!
        Me.Label2.Width = 1.332701!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1562992!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.531!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Contract Number"
        Me.Label3.Top = 0.6043308!
        Me.Label3.Width = 0.9060005!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1562992!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.477!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Customer Number"
        Me.Label4.Top = 0.6043308!
        Me.Label4.Width = 0.9900001!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1562992!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.511!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = ""
        Me.Label5.Text = "Customer Name"
        Me.Label5.Top = 0.6043308!
        Me.Label5.Width = 2.229!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1562992!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.783!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = ""
        Me.Label6.Text = "Reference"
        Me.Label6.Top = 0.6043308!
        Me.Label6.Width = 1.593!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1562992!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 8.424001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "text-align: right"
        Me.Label7.Text = "Price Excl"
        Me.Label7.Top = 0.6043308!
        Me.Label7.Width = 0.8950005!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1562992!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.371!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "text-align: right"
        Me.Label8.Text = "Tax"
        Me.Label8.Top = 0.6043308!
        Me.Label8.Width = 0.9260007!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.1562992!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.343!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right"
        Me.Label9.Text = "Price Incl"
        Me.Label9.Top = 0.6043308!
        Me.Label9.Width = 0.8950005!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3041667!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.083!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Example Systems Inc.® - ©2017 (www.examplesystems.example)"
        Me.Text14.Top = 0.115!
        Me.Text14.Width = 11.14733!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.147!
        '
        'DsRecurringInvoice
        '
        Me.DsRecurringInvoice.DataSetName = "dsRecurringInvoice"
        Me.DsRecurringInvoice.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = ""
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
        'arRecurringInvoice
        '
        Me.MasterReport = False
        Me.DataMember = "tblRecurringInvoiceSummary"
        Me.DataSource = Me.DsRecurringInvoice
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 11.24!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.NextInvoiceDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContractType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContractNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PriceExcl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tax3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price_Incl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsRecurringInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents NextInvoiceDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ContractType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ContractNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustomerNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsRecurringInvoice As dsRecurringInvoice
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CustomerName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PriceExcl2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Tax3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Price_Incl4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
