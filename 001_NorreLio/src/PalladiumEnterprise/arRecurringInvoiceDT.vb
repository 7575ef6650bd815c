' Lays out a landscape ActiveReports section report of recurring invoice detail lines, read from a
' typed data set. The rows are grouped by customer, contract and item code. Each customer group
' ends with subtotals, and the report ends with grand totals. The caller supplies five String
' parameters: company name, start and finish text, footer text and decimal places. The ReportStart
' handler runs before any section is formatted and picks number formats from the decimal places
' parameter.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Groups nest customer, then contract, then item code, in the order the sections are added. A
''' group breaks whenever its field value changes, so rows should arrive sorted by those three
''' fields, or a customer can appear more than once.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arRecurringInvoiceDT
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' InitializeComponent builds every section, binding, parameter and format, so the report has
    ''' no data source or parameters until it has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases nothing of its own and only hands disposal to the base report.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arRecurringInvoiceDT))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PriceExcl2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Tax3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Price_Incl4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtItemCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtItemDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtQuantity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtLocation = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ContractNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TotalOfPriceIncl2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalOfTax3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalOfPriceExcl4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalOfQuantity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.dsRecurringInvoice = New NorreLio.PalladiumEnterprise.dsRecurringInvoice()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.CustomerNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustomerName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofPriceIncl1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfTax1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfPriceExcl2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfQuantity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        CType(Me.PriceExcl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tax3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Price_Incl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContractNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalOfPriceIncl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalOfTax3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalOfPriceExcl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalOfQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsRecurringInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofPriceIncl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfPriceExcl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PriceExcl2, Me.Tax3, Me.Price_Incl4, Me.txtItemCode1, Me.txtItemDescription1, Me.txtQuantity, Me.txtLocation})
        Me.Section3.Height = 0.1583333!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PriceExcl2
        '
        Me.PriceExcl2.DataField = "PriceExcl"
        Me.PriceExcl2.Height = 0.1598425!
        Me.PriceExcl2.Left = 8.424001!
        Me.PriceExcl2.Name = "PriceExcl2"
        Me.PriceExcl2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.PriceExcl2.Text = "PriceExcl"
        Me.PriceExcl2.Top = 0!
        Me.PriceExcl2.Width = 0.9679995!
        '
        'Tax3
        '
        Me.Tax3.DataField = "TAX"
        Me.Tax3.Height = 0.1598425!
        Me.Tax3.Left = 9.454!
        Me.Tax3.Name = "Tax3"
        Me.Tax3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Tax3.Text = "Tax"
        Me.Tax3.Top = 0!
        Me.Tax3.Width = 0.8540001!
        '
        'Price_Incl4
        '
        Me.Price_Incl4.DataField = "PriceIncl"
        Me.Price_Incl4.Height = 0.1598425!
        Me.Price_Incl4.Left = 10.343!
        Me.Price_Incl4.Name = "Price_Incl4"
        Me.Price_Incl4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Price_Incl4.Text = "PriceIncl"
        Me.Price_Incl4.Top = 0!
        Me.Price_Incl4.Width = 0.8950005!
        '
        'txtItemCode1
        '
        Me.txtItemCode1.DataField = "ItemCode"
        Me.txtItemCode1.Height = 0.16!
        Me.txtItemCode1.Left = 2.981!
        Me.txtItemCode1.Name = "txtItemCode1"
        Me.txtItemCode1.RightToLeft = True
        Me.txtItemCode1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtItemCode1.Text = "ItemCode"
        Me.txtItemCode1.Top = 0!
        Me.txtItemCode1.Width = 0.937!
        '
        'txtItemDescription1
        '
        Me.txtItemDescription1.DataField = "ItemDescription"
        Me.txtItemDescription1.Height = 0.16!
        Me.txtItemDescription1.Left = 3.981!
        Me.txtItemDescription1.Name = "txtItemDescription1"
        Me.txtItemDescription1.RightToLeft = True
        Me.txtItemDescription1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtItemDescription1.Text = "ItemDescription"
        Me.txtItemDescription1.Top = 0!
        Me.txtItemDescription1.Width = 2.083!
        '
        'txtQuantity
        '
        Me.txtQuantity.DataField = "Quantity"
        Me.txtQuantity.Height = 0.16!
        Me.txtQuantity.Left = 7.672!
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtQuantity.Text = "Quantity"
        Me.txtQuantity.Top = 0!
        Me.txtQuantity.Width = 0.6970001!
        '
        'txtLocation
        '
        Me.txtLocation.DataField = "Location"
        Me.txtLocation.Height = 0.16!
        Me.txtLocation.Left = 6.109!
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.RightToLeft = True
        Me.txtLocation.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.txtLocation.Text = "Location"
        Me.txtLocation.Top = 0!
        Me.txtLocation.Width = 1.51!
        '
        'ContractNumber1
        '
        Me.ContractNumber1.DataField = "ContractNumber"
        Me.ContractNumber1.Height = 0.1598425!
        Me.ContractNumber1.Left = 1.427!
        Me.ContractNumber1.Name = "ContractNumber1"
        Me.ContractNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.ContractNumber1.Text = "Contract Number"
        Me.ContractNumber1.Top = 0!
        Me.ContractNumber1.Width = 1.554!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.TotalOfPriceIncl2, Me.TotalOfTax3, Me.TotalOfPriceExcl4, Me.TotalOfQuantity})
        Me.Section4.Height = 0.3506945!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total :"
        Me.Text1.Top = 0.13!
        Me.Text1.Width = 11.155!
        '
        'TotalOfPriceIncl2
        '
        Me.TotalOfPriceIncl2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalOfPriceIncl2.CanGrow = False
        Me.TotalOfPriceIncl2.DataField = "PriceIncl"
        Me.TotalOfPriceIncl2.Height = 0.15!
        Me.TotalOfPriceIncl2.Left = 10.343!
        Me.TotalOfPriceIncl2.Name = "TotalOfPriceIncl2"
        Me.TotalOfPriceIncl2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.TotalOfPriceIncl2.SummaryGroup = "Section1"
        Me.TotalOfPriceIncl2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalOfPriceIncl2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalOfPriceIncl2.Text = "Sum ({tblRecurringInvoiceDetails.PriceIncl})"
        Me.TotalOfPriceIncl2.Top = 0.13!
        Me.TotalOfPriceIncl2.Width = 0.8950005!
        '
        'TotalOfTax3
        '
        Me.TotalOfTax3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalOfTax3.CanGrow = False
        Me.TotalOfTax3.DataField = "TAX"
        Me.TotalOfTax3.Height = 0.15!
        Me.TotalOfTax3.Left = 9.454!
        Me.TotalOfTax3.Name = "TotalOfTax3"
        Me.TotalOfTax3.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.TotalOfTax3.SummaryGroup = "Section1"
        Me.TotalOfTax3.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalOfTax3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalOfTax3.Text = "Sum ({tblRecurringInvoiceDetails.TAX})"
        Me.TotalOfTax3.Top = 0.13!
        Me.TotalOfTax3.Width = 0.8540001!
        '
        'TotalOfPriceExcl4
        '
        Me.TotalOfPriceExcl4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalOfPriceExcl4.CanGrow = False
        Me.TotalOfPriceExcl4.DataField = "PriceExcl"
        Me.TotalOfPriceExcl4.Height = 0.15!
        Me.TotalOfPriceExcl4.Left = 8.424001!
        Me.TotalOfPriceExcl4.Name = "TotalOfPriceExcl4"
        Me.TotalOfPriceExcl4.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
    "ode: nowrap"
        Me.TotalOfPriceExcl4.SummaryGroup = "Section1"
        Me.TotalOfPriceExcl4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalOfPriceExcl4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalOfPriceExcl4.Text = "Sum ({tblRecurringInvoiceDetails.PriceExcl})"
        Me.TotalOfPriceExcl4.Top = 0.13!
        Me.TotalOfPriceExcl4.Width = 0.9679995!
        '
        'TotalOfQuantity
        '
        Me.TotalOfQuantity.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalOfQuantity.CanGrow = False
        Me.TotalOfQuantity.DataField = "Quantity"
        Me.TotalOfQuantity.Height = 0.15!
        Me.TotalOfQuantity.Left = 7.672!
        Me.TotalOfQuantity.Name = "TotalOfQuantity"
        Me.TotalOfQuantity.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.TotalOfQuantity.SummaryGroup = "Section1"
        Me.TotalOfQuantity.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalOfQuantity.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalOfQuantity.Text = "Sum ({tblRecurringInvoiceDetails.Quantity})"
        Me.TotalOfQuantity.Top = 0.13!
        Me.TotalOfQuantity.Width = 0.6970001!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label1, Me.Label2, Me.Label3})
        Me.Section2.Height = 0.775!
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
        Me.CoName1.Width = 11.157!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Recurring Invoice   "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08299994!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Recurring Invoice "
        Me.Text10.Top = 0.333!
        Me.Text10.Width = 11.15467!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.15527!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1562992!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.981!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-weight: bold; ddo-char-set: 1"
        Me.Label6.Text = "Part Description "
        Me.Label6.Top = 0.6043308!
        Me.Label6.Width = 2.083!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1562992!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 8.424001!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label7.Text = "Price Excl"
        Me.Label7.Top = 0.6043308!
        Me.Label7.Width = 0.9679995!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1562992!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.454!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label8.Text = "Tax"
        Me.Label8.Top = 0.6043308!
        Me.Label8.Width = 0.8540001!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.1562992!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.343!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label9.Text = "Price Incl"
        Me.Label9.Top = 0.6043308!
        Me.Label9.Width = 0.8950005!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 2.981!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-weight: bold; text-align: left; ddo-char-set: 1"
        Me.Label1.Text = "Part Number"
        Me.Label1.Top = 0.604!
        Me.Label1.Width = 0.9370003!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562992!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.109!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-weight: bold; text-align: left; ddo-char-set: 1"
        Me.Label2.Text = "Location"
        Me.Label2.Top = 0.604!
        Me.Label2.Width = 1.51!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1562992!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 7.672!
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = True
        Me.Label3.Style = "font-weight: bold; text-align: left; ddo-char-set: 1"
        Me.Label3.Text = "Quantity"
        Me.Label3.Top = 0.604!
        Me.Label3.Width = 0.697001!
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
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Northwind Vendor Co. - ©2017 (www.vendor.example)"
        Me.Text14.Top = 0.115!
        Me.Text14.Width = 11.15733!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 11.157!
        '
        'dsRecurringInvoice
        '
        Me.dsRecurringInvoice.DataSetName = "dsRecurringInvoice"
        Me.dsRecurringInvoice.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CustomerNumber1, Me.CustomerName1, Me.Label5})
        Me.GroupHeaderSection1.DataField = "CustomerNumber"
        Me.GroupHeaderSection1.Height = 0.15625!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'CustomerNumber1
        '
        Me.CustomerNumber1.DataField = "CustomerNumber"
        Me.CustomerNumber1.Height = 0.1598425!
        Me.CustomerNumber1.Left = 0.9680001!
        Me.CustomerNumber1.Name = "CustomerNumber1"
        Me.CustomerNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerNumber1.Text = "Customer Number"
        Me.CustomerNumber1.Top = 0!
        Me.CustomerNumber1.Width = 0.459!
        '
        'CustomerName1
        '
        Me.CustomerName1.DataField = "CustomerName"
        Me.CustomerName1.Height = 0.1598425!
        Me.CustomerName1.Left = 1.427!
        Me.CustomerName1.Name = "CustomerName1"
        Me.CustomerName1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.CustomerName1.Text = "Customer Name"
        Me.CustomerName1.Top = 0!
        Me.CustomerName1.Width = 1.554!
        '
        'Label5
        '
        Me.Label5.Height = 0.1562992!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.333!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-weight: bold; ddo-char-set: 1"
        Me.Label5.Text = "Customer : "
        Me.Label5.Top = 0!
        Me.Label5.Width = 0.6350001!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofPriceIncl1, Me.SumOfTax1, Me.SumOfPriceExcl2, Me.SumOfQuantity})
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofPriceIncl1
        '
        Me.SumofPriceIncl1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofPriceIncl1.CanGrow = False
        Me.SumofPriceIncl1.DataField = "PriceIncl"
        Me.SumofPriceIncl1.Height = 0.15!
        Me.SumofPriceIncl1.Left = 10.343!
        Me.SumofPriceIncl1.Name = "SumofPriceIncl1"
        Me.SumofPriceIncl1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumofPriceIncl1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofPriceIncl1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofPriceIncl1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofPriceIncl1.Text = "Sum ({tblRecurringInvoiceDetails.PriceIncl}, {tblRecurringInvoiceDetails.ItemDeta" &
    "ils})"
        Me.SumofPriceIncl1.Top = 0.04!
        Me.SumofPriceIncl1.Width = 0.8950005!
        '
        'SumOfTax1
        '
        Me.SumOfTax1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumOfTax1.CanGrow = False
        Me.SumOfTax1.DataField = "TAX"
        Me.SumOfTax1.Height = 0.15!
        Me.SumOfTax1.Left = 9.454!
        Me.SumOfTax1.Name = "SumOfTax1"
        Me.SumOfTax1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumOfTax1.SummaryGroup = "GroupHeaderSection1"
        Me.SumOfTax1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumOfTax1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumOfTax1.Text = "Sum ({tblRecurringInvoiceDetails.TAX}, {tblRecurringInvoiceDetails.ItemDetails})"
        Me.SumOfTax1.Top = 0.04!
        Me.SumOfTax1.Width = 0.8540001!
        '
        'SumOfPriceExcl2
        '
        Me.SumOfPriceExcl2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumOfPriceExcl2.CanGrow = False
        Me.SumOfPriceExcl2.DataField = "PriceExcl"
        Me.SumOfPriceExcl2.Height = 0.15!
        Me.SumOfPriceExcl2.Left = 8.424001!
        Me.SumOfPriceExcl2.Name = "SumOfPriceExcl2"
        Me.SumOfPriceExcl2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumOfPriceExcl2.SummaryGroup = "GroupHeaderSection1"
        Me.SumOfPriceExcl2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumOfPriceExcl2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumOfPriceExcl2.Text = "Sum ({tblRecurringInvoiceDetails.PriceExcl}, {tblRecurringInvoiceDetails.ItemDeta" &
    "ils})"
        Me.SumOfPriceExcl2.Top = 0.04!
        Me.SumOfPriceExcl2.Width = 0.9679995!
        '
        'SumOfQuantity
        '
        Me.SumOfQuantity.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumOfQuantity.CanGrow = False
        Me.SumOfQuantity.DataField = "Quantity"
        Me.SumOfQuantity.Height = 0.15!
        Me.SumOfQuantity.Left = 7.672!
        Me.SumOfQuantity.Name = "SumOfQuantity"
        Me.SumOfQuantity.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
    "de: nowrap"
        Me.SumOfQuantity.SummaryGroup = "GroupHeaderSection1"
        Me.SumOfQuantity.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumOfQuantity.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumOfQuantity.Text = "Sum ({tblRecurringInvoiceDetails.Quantity}, {tblRecurringInvoiceDetails.ItemDetail" &
    "s})"
        Me.SumOfQuantity.Top = 0.04!
        Me.SumOfQuantity.Width = 0.6970001!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label4, Me.ContractNumber1})
        Me.GroupHeader1.DataField = "ContractNumber"
        Me.GroupHeader1.Height = 0.1666667!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label4
        '
        Me.Label4.Height = 0.1562992!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.333!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-weight: bold; ddo-char-set: 1"
        Me.Label4.Text = "Contract Number : "
        Me.Label4.Top = 0!
        Me.Label4.Width = 1.094!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'GroupHeader2
        '
        Me.GroupHeader2.DataField = "ItemCode"
        Me.GroupHeader2.Height = 0.02083331!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Height = 0!
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'arRecurringInvoiceDT
        '
        Me.MasterReport = False
        Me.DataMember = "tblRecurringInvoiceDetails"
        Me.DataSource = Me.dsRecurringInvoice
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
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PriceExcl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tax3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Price_Incl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContractNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalOfPriceIncl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalOfTax3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalOfPriceExcl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalOfQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsRecurringInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofPriceIncl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfPriceExcl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' The detail section prints once per data row, and KeepTogether stops a row from splitting
    ''' across pages.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents ContractNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The four grand-total boxes name this header as their summary group, but it is hidden, so
    ''' nothing prints at the start of the report.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    ''' The grand totals here sum every row of the report because they use SummaryRunning.All with
    ''' GrandTotal. The section is added after the page footer in Sections.
    ''' </summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Each column label in this page header shares its Left and Width with its detail box,
    ''' subtotal box and grand-total box. Moving a column means moving all four.
    ''' </summary>
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The DataField expression joins the caption with both date parameters. For example, StartDate
    ''' "01" and FinishDate "31" print as "Recurring Invoice   01 to 31". The dates are strings, so
    ''' they print exactly as they were passed.
    ''' </summary>
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The report reads its rows from the tblRecurringInvoiceDetails table of this data set.
    ''' </summary>
    Friend WithEvents dsRecurringInvoice As dsRecurringInvoice
    ''' <summary>
    ''' PromptUser is False and the default is empty, so the caller must set the value, or the
    ''' header shows a blank company name.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Only ReportStart reads this value. It changes how numbers are shown, not the values that are
    ''' summed.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Text14 in the page footer shows this value on every page, in place of its design-time text.
    ''' </summary>
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents PriceExcl2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Tax3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Price Incl is the rightmost column and ends at 10.343 + 0.895 = 11.238, just inside
    ''' PrintWidth 11.24. A wider column needs PrintWidth raised too.
    ''' </summary>
    Private WithEvents Price_Incl4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Breaks on CustomerNumber. KeepTogether keeps the customer line on one page.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' The subtotals here use SubTotal with SummaryRunning.Group on GroupHeaderSection1, so they
    ''' reset at each new customer.
    ''' </summary>
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofPriceIncl1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfTax1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfPriceExcl2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TotalOfPriceIncl2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalOfTax3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalOfPriceExcl4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Breaks on ContractNumber and shows the contract number once per contract, not on every
    ''' detail row.
    ''' </summary>
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Has no controls and is 0.0208 high, so each new item code only adds a thin gap.
    ''' </summary>
    Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' This footer and GroupFooter1 are zero high with no controls, so contracts and items get no
    ''' subtotals.
    ''' </summary>
    Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents txtItemCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtItemDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtQuantity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtLocation As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumOfQuantity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalOfQuantity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustomerNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustomerName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label

    ''' <summary>
    ''' Runs once before any section is formatted, so the formats chosen here hold on every page. A
    ''' new amount column needs a line in both branches, or it is left with no output format.
    ''' </summary>
    Private Sub arRecurringInvoiceDT_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' DecimalPlaces is a String parameter, so this is a loose comparison: "2" matches, and any
        ' value that compares unequal gets whole numbers.
        If DecimalPlaces.Value = 2 Then
            ' The row values, customer subtotals and grand totals all get the same format, so the
            ' columns stay aligned in style.
            Me.PriceExcl2.OutputFormat = "#,##0.00"
            Me.Tax3.OutputFormat = "#,##0.00"
            Me.Price_Incl4.OutputFormat = "#,##0.00"
            Me.txtQuantity.OutputFormat = "#,##0.00"

            ' Subtotals add the unrounded field values. With whole numbers, two lines of 0.4 each
            ' show 0 and 0, while their subtotal of 0.8 shows 1.
            Me.SumOfPriceExcl2.OutputFormat = "#,##0.00"
            Me.SumOfTax1.OutputFormat = "#,##0.00"
            Me.SumofPriceIncl1.OutputFormat = "#,##0.00"
            Me.SumOfQuantity.OutputFormat = "#,##0.00"

            Me.TotalOfPriceExcl4.OutputFormat = "#,##0.00"
            Me.TotalOfTax3.OutputFormat = "#,##0.00"
            Me.TotalOfPriceIncl2.OutputFormat = "#,##0.00"
            Me.TotalOfQuantity.OutputFormat = "#,##0.00"
        Else
            ' Rounds to the nearest whole number: 1234.567 prints as 1,235 here and as 1,234.57
            ' under the two-decimal format.
            Me.PriceExcl2.OutputFormat = "#,##0"
            ' The quantity column is rounded like the amounts, so a fractional quantity such as
            ' 2.5 prints as 3 under "#,##0".
            Me.Tax3.OutputFormat = "#,##0"
            Me.Price_Incl4.OutputFormat = "#,##0"
            Me.txtQuantity.OutputFormat = "#,##0"

            Me.SumOfPriceExcl2.OutputFormat = "#,##0"
            Me.SumOfTax1.OutputFormat = "#,##0"
            Me.SumofPriceIncl1.OutputFormat = "#,##0"
            Me.SumOfQuantity.OutputFormat = "#,##0"

            Me.TotalOfPriceExcl4.OutputFormat = "#,##0"
            Me.TotalOfTax3.OutputFormat = "#,##0"
            Me.TotalOfPriceIncl2.OutputFormat = "#,##0"
            Me.TotalOfQuantity.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
