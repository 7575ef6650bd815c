' Builds an A4 portrait ActiveReports section report that lists vendor accrual lines from
' tblVendorAccrual, grouped by vendor and then by document, with totals at each level.
' InitializeComponent creates every section, control and parameter, binds controls to columns, and
' adds the sections in nesting order. The caller fills the dataset and sets CoName, FinishDate,
' ReportFooter and DecimalPlaces. At run time, ReportStart fixes the amount formats once. After
' that, each detail row sets its own hyperlink and quantity format, and the document header and
' vendor footer build their text from the current fields.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Section report over tblVendorAccrual, grouped by Vendor and then DocNumber. A group breaks
''' whenever its field value changes, so rows must arrive sorted by vendor and then document.
''' Otherwise one vendor or document splits into several groups, each with its own subtotal.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class arVendorAccrualByVendor
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' InitializeComponent runs after the base constructor, so every control field already exists
    ''' before any report event handler reads it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only forwards to the base class; the controls are released through the section collections
    ''' the base report owns.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arVendorAccrualByVendor))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.InvNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReceivedQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitPrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.txtLineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameVendor1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SubTotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsVendorAccrual1 = New NorreLio.PalladiumEnterprise.dsVendorAccrual()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.InvNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceivedQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameVendor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsVendorAccrual1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.InvNumber1, Me.InvDescription1, Me.Location1, Me.Unit1, Me.ReceivedQty1, Me.LineAmount1, Me.UnitPrice1})
        Me.Section3.Height = 0.148!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'InvNumber1
        '
        Me.InvNumber1.CanGrow = False
        Me.InvNumber1.DataField = "InvNumber"
        Me.InvNumber1.Height = 0.14!
        Me.InvNumber1.Left = 0.08333334!
        Me.InvNumber1.Name = "InvNumber1"
        Me.InvNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.InvNumber1.Text = "InvNumber"
        Me.InvNumber1.Top = 0.0!
        Me.InvNumber1.Width = 0.9583333!
        '
        'InvDescription1
        '
        Me.InvDescription1.CanGrow = False
        Me.InvDescription1.DataField = "InvDescription"
        Me.InvDescription1.Height = 0.14!
        Me.InvDescription1.Left = 1.083333!
        Me.InvDescription1.Name = "InvDescription1"
        Me.InvDescription1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.InvDescription1.Text = "InvDescription"
        Me.InvDescription1.Top = 0.0!
        Me.InvDescription1.Width = 1.989667!
        '
        'Location1
        '
        Me.Location1.CanGrow = False
        Me.Location1.DataField = "Location"
        Me.Location1.Height = 0.14!
        Me.Location1.Left = 3.135!
        Me.Location1.Name = "Location1"
        Me.Location1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Location1.Text = "Location"
        Me.Location1.Top = 0.0!
        Me.Location1.Width = 1.163!
        '
        'Unit1
        '
        Me.Unit1.CanGrow = False
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.14!
        Me.Unit1.Left = 6.25!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 0.0!
        Me.Unit1.Width = 0.4300005!
        '
        'ReceivedQty1
        '
        Me.ReceivedQty1.CanGrow = False
        Me.ReceivedQty1.DataField = "ReceivedQty"
        Me.ReceivedQty1.Height = 0.14!
        Me.ReceivedQty1.Left = 5.434!
        Me.ReceivedQty1.Name = "ReceivedQty1"
        Me.ReceivedQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ReceivedQty1.Text = "ReceivedQty"
        Me.ReceivedQty1.Top = 0.0!
        Me.ReceivedQty1.Width = 0.7609997!
        '
        'LineAmount1
        '
        Me.LineAmount1.CanGrow = False
        Me.LineAmount1.DataField = "LineAmount"
        Me.LineAmount1.Height = 0.14!
        Me.LineAmount1.Left = 6.729167!
        Me.LineAmount1.Name = "LineAmount1"
        Me.LineAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.LineAmount1.Text = "LineAmount"
        Me.LineAmount1.Top = 0.0!
        Me.LineAmount1.Width = 1.006944!
        '
        'UnitPrice1
        '
        Me.UnitPrice1.DataField = "UnitPrice"
        Me.UnitPrice1.Height = 0.14!
        Me.UnitPrice1.Left = 4.333!
        Me.UnitPrice1.Name = "UnitPrice1"
        Me.UnitPrice1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.UnitPrice1.Text = "UnitPrice"
        Me.UnitPrice1.Top = 0.0!
        Me.UnitPrice1.Width = 1.049!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtLineAmount1, Me.Label2})
        Me.Section4.Height = 0.325!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'txtLineAmount1
        '
        Me.txtLineAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.txtLineAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtLineAmount1.DataField = "LineAmount"
        Me.txtLineAmount1.Height = 0.2!
        Me.txtLineAmount1.Left = 6.73!
        Me.txtLineAmount1.Name = "txtLineAmount1"
        Me.txtLineAmount1.Style = "font-size: 10pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-" &
    "char-set: 1; ddo-wrap-mode: nowrap"
        Me.txtLineAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.txtLineAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtLineAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtLineAmount1.Text = "txtLineAmount1"
        Me.txtLineAmount1.Top = 0.05!
        Me.txtLineAmount1.Width = 1.007!
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.434!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label2.Text = "Total:"
        Me.Label2.Top = 0.05!
        Me.Label2.Width = 1.246!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.Label1})
        Me.Section2.Height = 0.767!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" &
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.705667!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Vendor Accrual by Vendor As At "" + param:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Vendor Accrual by Vendor"
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 7.705667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.706001!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.148!
        Me.TextBox1.Left = 0.083!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Text = "Inv Number"
        Me.TextBox1.Top = 0.602!
        Me.TextBox1.Width = 0.9590001!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.148!
        Me.TextBox2.Left = 1.09!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "Description"
        Me.TextBox2.Top = 0.6020001!
        Me.TextBox2.Width = 1.99!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.148!
        Me.TextBox3.Left = 3.142!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Text = "Location"
        Me.TextBox3.Top = 0.6020001!
        Me.TextBox3.Width = 1.156!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.148!
        Me.TextBox4.Left = 5.434!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "text-align: right"
        Me.TextBox4.Text = "Rec'd Qty"
        Me.TextBox4.Top = 0.6020001!
        Me.TextBox4.Width = 0.761!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.148!
        Me.TextBox5.Left = 6.736!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "text-align: right"
        Me.TextBox5.Text = "Amount"
        Me.TextBox5.Top = 0.6020001!
        Me.TextBox5.Width = 1.053!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.148!
        Me.TextBox6.Left = 6.257!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "text-align: left"
        Me.TextBox6.Text = "Unit"
        Me.TextBox6.Top = 0.6020001!
        Me.TextBox6.Width = 0.4230003!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.148!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.34!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Unit Price"
        Me.Label1.Top = 0.6020001!
        Me.Label1.Width = 1.042!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16, Me.ReportInfo2})
        Me.Section5.Height = 0.283!
        Me.Section5.Name = "Section5"
        '
        'Text16
        '
        Me.Text16.DataField = "=param:ReportFooter"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.08299994!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text16.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        Me.Text16.Top = 0.083!
        Me.Text16.Width = 7.705667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.706!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameVendor1})
        Me.GroupHeaderSection1.DataField = "Vendor"
        Me.GroupHeaderSection1.Height = 0.278!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameVendor1
        '
        Me.GroupNameVendor1.CanGrow = False
        Me.GroupNameVendor1.DataField = "Vendor"
        Me.GroupNameVendor1.Height = 0.195!
        Me.GroupNameVendor1.Left = 0.083!
        Me.GroupNameVendor1.Name = "GroupNameVendor1"
        Me.GroupNameVendor1.Style = "background-color: White; color: Black; font-size: 9.75pt; font-weight: bold; tex" &
    "t-align: left"
        Me.GroupNameVendor1.Text = "GroupName Vendor"
        Me.GroupNameVendor1.Top = 0.04!
        Me.GroupNameVendor1.Width = 7.706!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalAmount1, Me.Text10})
        Me.GroupFooterSection1.Height = 0.3090278!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TotalAmount1
        '
        Me.TotalAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalAmount1.CanGrow = False
        Me.TotalAmount1.DataField = "LineAmount"
        Me.TotalAmount1.Height = 0.1909444!
        Me.TotalAmount1.Left = 6.729!
        Me.TotalAmount1.Name = "TotalAmount1"
        Me.TotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.TotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalAmount1.Text = "{#TotalAmount}"
        Me.TotalAmount1.Top = 0.05!
        Me.TotalAmount1.Width = 1.006944!
        '
        'Text10
        '
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.083!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: right"
        Me.Text10.Text = "Total: GroupName Vendor"
        Me.Text10.Top = 0.05!
        Me.Text10.Width = 6.597!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDocNumber1, Me.Text1})
        Me.GroupHeaderSection2.DataField = "DocNumber"
        Me.GroupHeaderSection2.Height = 0.417!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameDocNumber1
        '
        Me.GroupNameDocNumber1.CanGrow = False
        Me.GroupNameDocNumber1.DataField = "DocNumber"
        Me.GroupNameDocNumber1.Height = 0.1534722!
        Me.GroupNameDocNumber1.Left = 0.083!
        Me.GroupNameDocNumber1.Name = "GroupNameDocNumber1"
        Me.GroupNameDocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupNameDocNumber1.Text = "Document Number: DocNumber"
        Me.GroupNameDocNumber1.Top = 0.04!
        Me.GroupNameDocNumber1.Width = 7.706!
        '
        'Text1
        '
        Me.Text1.Height = 0.1666667!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: bold; text" &
    "-align: left"
        Me.Text1.Text = "Date: JournalDate - Purchase Order: PONumber - Delivery Note: DeliveryNote"
        Me.Text1.Top = 0.21!
        Me.Text1.Width = 7.706!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubTotalAmount1})
        Me.GroupFooterSection2.Height = 0.16!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SubTotalAmount1
        '
        Me.SubTotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SubTotalAmount1.CanGrow = False
        Me.SubTotalAmount1.DataField = "LineAmount"
        Me.SubTotalAmount1.Height = 0.1492222!
        Me.SubTotalAmount1.Left = 6.729!
        Me.SubTotalAmount1.Name = "SubTotalAmount1"
        Me.SubTotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubTotalAmount1.SummaryGroup = "GroupHeaderSection2"
        Me.SubTotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubTotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SubTotalAmount1.Text = "{#SubTotalAmount}"
        Me.SubTotalAmount1.Top = 0.0!
        Me.SubTotalAmount1.Width = 1.006944!
        '
        'DsVendorAccrual1
        '
        Me.DsVendorAccrual1.DataSetName = "dsVendorAccrual"
        Me.DsVendorAccrual1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.DecimalPlaces.DefaultValue = "0"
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
        'arVendorAccrualByVendor
        '
        Me.MasterReport = False
        Me.DataMember = "tblVendorAccrual"
        Me.DataSource = Me.DsVendorAccrual1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1680555!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.931944!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-" &
            "size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold" &
            "", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.InvNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceivedQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameVendor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsVendorAccrual1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail band, formatted once for each tblVendorAccrual row that passes through the report.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents InvNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents InvDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReceivedQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on Vendor. TotalAmount1 and txtLineAmount1 name this section in their SummaryGroup,
    ''' so renaming it affects their totals.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameVendor1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Added to Sections after GroupFooterSection2, so each document's subtotal prints before its
    ''' vendor's total.
    ''' </summary>
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Sums LineAmount for each vendor and resets at every vendor change. SubTotalAmount1 does the
    ''' same per document, and txtLineAmount1 sums over the whole report.
    ''' </summary>
    Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Breaks on DocNumber and sits inside the vendor group because it is added after
    ''' GroupHeaderSection1. SubTotalAmount1 names it as its SummaryGroup.
    ''' </summary>
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameDocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SubTotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Data source for the report, read through DataMember tblVendorAccrual. It must be filled
    ''' before the report runs, or only the headers and footers print.
    ''' </summary>
    Friend WithEvents DsVendorAccrual1 As NorreLio.PalladiumEnterprise.dsVendorAccrual
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Its default is the string "0", and ReportStart compares its value with 2 to choose between
    ''' two formats.
    ''' </summary>
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents UnitPrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Sits in the report footer with SummaryRunning.All, so it adds LineAmount over every row and
    ''' does not reset at group breaks.
    ''' </summary>
    Friend WithEvents txtLineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label

  Private Sub arVendorAccrualByVendor_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    ' This runs once, before any section formats, so every amount box has its format before the
    ' first row prints. Only a value of 2 gives two decimals. Any other value, including the
    ' default "0", shows whole numbers. Received quantity is not covered here because it is
    ' formatted per row.
    If Me.DecimalPlaces.Value = 2 Then
      ' For example, a line amount of 1234.56 prints as 1,234.56.
      Me.LineAmount1.OutputFormat = "#,##0.00"
      Me.SubTotalAmount1.OutputFormat = "#,##0.00"
      Me.TotalAmount1.OutputFormat = "#,##0.00"
      Me.UnitPrice1.OutputFormat = "#,##0.00"
      Me.txtLineAmount1.OutputFormat = "#,##0.00"
    Else
      ' With this format, 1234.56 prints as 1,235 and the stored amount is unchanged.
      Me.LineAmount1.OutputFormat = "#,##0"
      Me.SubTotalAmount1.OutputFormat = "#,##0"
      Me.TotalAmount1.OutputFormat = "#,##0"
      Me.UnitPrice1.OutputFormat = "#,##0"
      Me.txtLineAmount1.OutputFormat = "#,##0"
    End If
  End Sub

  ''' <summary>
  ''' Math.Round uses banker's rounding by default. For 2.25, Round(2.25,0) gives 2 and
  ''' Round(2.25,1) gives 2.2, and neither equals 2.25. Round(2.25,2) equals it, so the two-decimal
  ''' format is chosen.
  ''' </summary>
  Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
    ' This is set again for every row, so each amount's hyperlink holds its own document number.
    Me.LineAmount1.HyperLink = Me.Fields("DocNumber").Value
    ' Chooses the fewest decimals, up to three, that show the quantity exactly. For example, 12
    ' shows as 12 and 12.5 as 12.5, while 3.1416 is shown rounded as 3.142.
    If Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 0) Then

      Me.ReceivedQty1.OutputFormat = "#,##0"

    ElseIf Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 1) Then

      Me.ReceivedQty1.OutputFormat = "#,##0.0"

    ElseIf Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 2) Then

      Me.ReceivedQty1.OutputFormat = "#,##0.00"

    Else
      ' Reached only when more than two decimals are needed. Display is capped at three decimals,
      ' but the field value keeps its full precision.
      Me.ReceivedQty1.OutputFormat = "#,##0.000"
    End If
    ' Assigns the value back to itself so that the quantity is set again after the format chosen
    ' above.
    Me.ReceivedQty1.Value = Me.ReceivedQty1.Value

  End Sub

  ''' <summary>
  ''' Runs once at each document break, before that document's detail rows.
  ''' </summary>
  Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
    ' Fields hold the first record of the new document, so the date, order and delivery note shown
    ' come from that row.
    Me.GroupNameDocNumber1.Text = "Document Number: " + Me.Fields("DocNumber").Value
    ' The design-time Text of this label is only a placeholder. This line replaces all of it with
    ' values taken from the current row.
    Me.Text1.Text = "Date: " + Me.Fields("JournalDate").Value + " - Purchase Order: " + Me.Fields("PONumber").Value + " - Delivery Note: " + Me.Fields("DeliveryNote").Value
  End Sub

  ''' <summary>
  ''' Runs once per vendor, after that vendor's last document footer has printed.
  ''' </summary>
  Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
    ' The vendor header box still holds this vendor's name when the footer formats, so the label
    ' names the group being totalled.
    Me.Text10.Text = "Total: " + Me.GroupNameVendor1.Text
  End Sub

End Class
End Namespace
