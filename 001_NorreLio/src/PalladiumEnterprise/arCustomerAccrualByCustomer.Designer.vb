Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arCustomerAccrualByCustomer
  Inherits GrapeCity.ActiveReports.SectionReport

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  'NOTE: The following procedure is required by the ActiveReports Designer
  'It can be modified using the ActiveReports Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustomerAccrualByCustomer))
    Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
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
    Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
    Me.InvNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.InvDescription1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Location1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.LineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.UnitPrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
    Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
    Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.DsCustomerAccrual1 = New dsCustomerAccrual()
    Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
    Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
    Me.txtLineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.GroupNameCustomer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
    Me.GroupNameDocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
    Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
    Me.SubTotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
    Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
    Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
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
    CType(Me.InvNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.InvDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Location1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DsCustomerAccrual1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupNameCustomer1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'PageHeader1
    '
    Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.Label1})
    Me.PageHeader1.Height = 0.767!
    Me.PageHeader1.Name = "PageHeader1"
    '
    'CoName1
    '
    Me.CoName1.CanGrow = False
    Me.CoName1.DataField = "=param:CoName"
    Me.CoName1.Height = 0.25!
    Me.CoName1.Left = 0.083!
    Me.CoName1.Name = "CoName1"
    Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
    Me.CoName1.Text = "Company Name"
    Me.CoName1.Top = 0.083!
    Me.CoName1.Width = 7.706!
    '
    'Text15
    '
    Me.Text15.DataField = "=""Customer Accrual by Customer As At "" + param:FinishDate"
    Me.Text15.Height = 0.1534722!
    Me.Text15.HyperLink = Nothing
    Me.Text15.Left = 0.083!
    Me.Text15.Name = "Text15"
    Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Text15.Text = "Customer Accrual by Customer"
    Me.Text15.Top = 0.333!
    Me.Text15.Width = 7.706!
    '
    'ReportInfo1
    '
    Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
    Me.ReportInfo1.Height = 0.2!
    Me.ReportInfo1.Left = 0.08300018!
    Me.ReportInfo1.Name = "ReportInfo1"
    Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right"
    Me.ReportInfo1.Top = 0.083!
    Me.ReportInfo1.Width = 7.706!
    '
    'TextBox1
    '
    Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox1.Height = 0.148!
    Me.TextBox1.Left = 0.083!
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Style = "font-size: 8.25pt"
    Me.TextBox1.Text = "Inv Number"
    Me.TextBox1.Top = 0.6020001!
    Me.TextBox1.Width = 0.959!
    '
    'TextBox2
    '
    Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox2.Height = 0.148!
    Me.TextBox2.Left = 1.083!
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Style = "font-size: 8.25pt"
    Me.TextBox2.Text = "Description"
    Me.TextBox2.Top = 0.602!
    Me.TextBox2.Width = 1.99!
    '
    'TextBox3
    '
    Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox3.Height = 0.148!
    Me.TextBox3.Left = 3.135!
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Style = "font-size: 8.25pt"
    Me.TextBox3.Text = "Location"
    Me.TextBox3.Top = 0.602!
    Me.TextBox3.Width = 1.157001!
    '
    'TextBox4
    '
    Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox4.Height = 0.148!
    Me.TextBox4.Left = 5.427!
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Style = "font-size: 8.25pt; text-align: right"
    Me.TextBox4.Text = "Quantity"
    Me.TextBox4.Top = 0.602!
    Me.TextBox4.Width = 0.7710004!
    '
    'TextBox5
    '
    Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox5.Height = 0.148!
    Me.TextBox5.Left = 6.728999!
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Style = "font-size: 8.25pt; text-align: right"
    Me.TextBox5.Text = "Amount"
    Me.TextBox5.Top = 0.602!
    Me.TextBox5.Width = 1.060001!
    '
    'TextBox6
    '
    Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TextBox6.Height = 0.148!
    Me.TextBox6.Left = 6.25!
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Style = "font-size: 8.25pt; text-align: right"
    Me.TextBox6.Text = "Unit"
    Me.TextBox6.Top = 0.602!
    Me.TextBox6.Width = 0.4230003!
    '
    'Label1
    '
    Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.Label1.Height = 0.148!
    Me.Label1.HyperLink = Nothing
    Me.Label1.Left = 4.333!
    Me.Label1.Name = "Label1"
    Me.Label1.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap" &
    ""
    Me.Label1.Text = "Unit Price"
    Me.Label1.Top = 0.602!
    Me.Label1.Width = 1.052!
    '
    'Detail1
    '
    Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.InvNumber1, Me.InvDescription1, Me.Location1, Me.Unit1, Me.Qty1, Me.LineAmount1, Me.UnitPrice1})
    Me.Detail1.Height = 0.1475833!
    Me.Detail1.KeepTogether = True
    Me.Detail1.Name = "Detail1"
    '
    'InvNumber1
    '
    Me.InvNumber1.CanGrow = False
    Me.InvNumber1.DataField = "InvNumber"
    Me.InvNumber1.Height = 0.14!
    Me.InvNumber1.Left = 0.083!
    Me.InvNumber1.Name = "InvNumber1"
    Me.InvNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.InvNumber1.Text = "InvNumber"
    Me.InvNumber1.Top = 0!
    Me.InvNumber1.Width = 0.9593334!
    '
    'InvDescription1
    '
    Me.InvDescription1.CanGrow = False
    Me.InvDescription1.DataField = "InvDescription"
    Me.InvDescription1.Height = 0.14!
    Me.InvDescription1.Left = 1.084!
    Me.InvDescription1.Name = "InvDescription1"
    Me.InvDescription1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.InvDescription1.Text = "InvDescription"
    Me.InvDescription1.Top = 0!
    Me.InvDescription1.Width = 1.989667!
    '
    'Location1
    '
    Me.Location1.CanGrow = False
    Me.Location1.DataField = "Location"
    Me.Location1.Height = 0.14!
    Me.Location1.Left = 3.135667!
    Me.Location1.Name = "Location1"
    Me.Location1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Location1.Text = "Location"
    Me.Location1.Top = 0!
    Me.Location1.Width = 1.156333!
    '
    'Unit1
    '
    Me.Unit1.CanGrow = False
    Me.Unit1.DataField = "Unit"
    Me.Unit1.Height = 0.14!
    Me.Unit1.Left = 6.250667!
    Me.Unit1.Name = "Unit1"
    Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
    Me.Unit1.Text = "Unit"
    Me.Unit1.Top = 0!
    Me.Unit1.Width = 0.4223334!
    '
    'Qty1
    '
    Me.Qty1.CanGrow = False
    Me.Qty1.DataField = "Qty"
    Me.Qty1.Height = 0.14!
    Me.Qty1.Left = 5.42775!
    Me.Qty1.Name = "Qty1"
    Me.Qty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
    Me.Qty1.Text = "Qty"
    Me.Qty1.Top = 0!
    Me.Qty1.Width = 0.7702505!
    '
    'LineAmount1
    '
    Me.LineAmount1.CanGrow = False
    Me.LineAmount1.DataField = "LineAmount"
    Me.LineAmount1.Height = 0.14!
    Me.LineAmount1.Left = 6.729!
    Me.LineAmount1.Name = "LineAmount1"
    Me.LineAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
    Me.LineAmount1.Text = "LineAmount"
    Me.LineAmount1.Top = 0!
    Me.LineAmount1.Width = 1.060167!
    '
    'UnitPrice1
    '
    Me.UnitPrice1.DataField = "UnitPrice"
    Me.UnitPrice1.Height = 0.14!
    Me.UnitPrice1.Left = 4.333667!
    Me.UnitPrice1.Name = "UnitPrice1"
    Me.UnitPrice1.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
    Me.UnitPrice1.Text = "UnitPrice"
    Me.UnitPrice1.Top = 0!
    Me.UnitPrice1.Width = 1.051334!
    '
    'PageFooter1
    '
    Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16, Me.ReportInfo2})
    Me.PageFooter1.Height = 0.283!
    Me.PageFooter1.Name = "PageFooter1"
    '
    'ReportInfo2
    '
    Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
    Me.ReportInfo2.Height = 0.2!
    Me.ReportInfo2.Left = 0.083!
    Me.ReportInfo2.Name = "ReportInfo2"
    Me.ReportInfo2.Style = "font-size: 8.25pt"
    Me.ReportInfo2.Top = 0.083!
    Me.ReportInfo2.Width = 7.706!
    '
    'Text16
    '
    Me.Text16.DataField = "=param:ReportFooter"
    Me.Text16.Height = 0.1534722!
    Me.Text16.HyperLink = Nothing
    Me.Text16.Left = 0.083!
    Me.Text16.Name = "Text16"
    Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
    Me.Text16.Text = "Powered by Brightfield Systems® - ©2017 (www.brightfield.example)"
    Me.Text16.Top = 0.083!
    Me.Text16.Width = 7.705667!
    '
    'DsCustomerAccrual1
    '
    Me.DsCustomerAccrual1.DataSetName = "dsCustomerAccrual"
    Me.DsCustomerAccrual1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'ReportHeader1
    '
    Me.ReportHeader1.Height = 0.153!
    Me.ReportHeader1.Name = "ReportHeader1"
    Me.ReportHeader1.Visible = False
    '
    'ReportFooter1
    '
    Me.ReportFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtLineAmount1, Me.Label2})
    Me.ReportFooter1.Height = 0.3245834!
    Me.ReportFooter1.KeepTogether = True
    Me.ReportFooter1.Name = "ReportFooter1"
    '
    'txtLineAmount1
    '
    Me.txtLineAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.txtLineAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.txtLineAmount1.DataField = "LineAmount"
    Me.txtLineAmount1.Height = 0.2!
    Me.txtLineAmount1.Left = 6.673!
    Me.txtLineAmount1.Name = "txtLineAmount1"
    Me.txtLineAmount1.Style = "font-size: 10pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-c" &
    "har-set: 1; ddo-wrap-mode: nowrap"
    Me.txtLineAmount1.SummaryGroup = "GroupHeader1"
    Me.txtLineAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
    Me.txtLineAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
    Me.txtLineAmount1.Text = "txtLineAmount1"
    Me.txtLineAmount1.Top = 0.05!
    Me.txtLineAmount1.Width = 1.116001!
    '
    'Label2
    '
    Me.Label2.Height = 0.2!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 4.334!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = "font-size: 10pt; font-weight: bold; text-align: right; ddo-char-set: 1"
    Me.Label2.Text = "Total:"
    Me.Label2.Top = 0.05!
    Me.Label2.Width = 2.339!
    '
    'GroupHeader1
    '
    Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameCustomer1})
    Me.GroupHeader1.DataField = "Customer"
    Me.GroupHeader1.Height = 0.2781667!
    Me.GroupHeader1.KeepTogether = True
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'GroupNameCustomer1
    '
    Me.GroupNameCustomer1.CanGrow = False
    Me.GroupNameCustomer1.DataField = "Customer"
    Me.GroupNameCustomer1.Height = 0.195!
    Me.GroupNameCustomer1.Left = 0!
    Me.GroupNameCustomer1.Name = "GroupNameCustomer1"
    Me.GroupNameCustomer1.Style = "background-color: White; color: Black; font-size: 9.75pt; font-weight: bold; tex" &
    "t-align: left"
    Me.GroupNameCustomer1.Text = "GroupName Customer"
    Me.GroupNameCustomer1.Top = 0.04!
    Me.GroupNameCustomer1.Width = 7.789001!
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text10, Me.TotalAmount1})
    Me.GroupFooter1.Height = 0.309!
    Me.GroupFooter1.KeepTogether = True
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'Text10
    '
    Me.Text10.Height = 0.1534722!
    Me.Text10.HyperLink = Nothing
    Me.Text10.Left = 4.334!
    Me.Text10.Name = "Text10"
    Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-ali" &
    "gn: right"
    Me.Text10.Text = "Total: GroupName Customer"
    Me.Text10.Top = 0.05!
    Me.Text10.Width = 2.339!
    '
    'TotalAmount1
    '
    Me.TotalAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
    Me.TotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.TotalAmount1.CanGrow = False
    Me.TotalAmount1.DataField = "LineAmount"
    Me.TotalAmount1.Height = 0.1909444!
    Me.TotalAmount1.Left = 6.673!
    Me.TotalAmount1.Name = "TotalAmount1"
    Me.TotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
    Me.TotalAmount1.SummaryGroup = "GroupHeader1"
    Me.TotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.TotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.TotalAmount1.Text = "{#TotalAmount}"
    Me.TotalAmount1.Top = 0.05!
    Me.TotalAmount1.Width = 1.116!
    '
    'GroupHeader2
    '
    Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDocNumber1, Me.Text1})
    Me.GroupHeader2.DataField = "DocNumber"
    Me.GroupHeader2.Height = 0.4166667!
    Me.GroupHeader2.KeepTogether = True
    Me.GroupHeader2.Name = "GroupHeader2"
    '
    'GroupNameDocNumber1
    '
    Me.GroupNameDocNumber1.CanGrow = False
    Me.GroupNameDocNumber1.DataField = "DocNumber"
    Me.GroupNameDocNumber1.Height = 0.1534722!
    Me.GroupNameDocNumber1.Left = 0!
    Me.GroupNameDocNumber1.Name = "GroupNameDocNumber1"
    Me.GroupNameDocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
    Me.GroupNameDocNumber1.Text = "Document Number: DocNumber"
    Me.GroupNameDocNumber1.Top = 0.04!
    Me.GroupNameDocNumber1.Width = 7.789001!
    '
    'Text1
    '
    Me.Text1.Height = 0.1666667!
    Me.Text1.HyperLink = Nothing
    Me.Text1.Left = 0!
    Me.Text1.Name = "Text1"
    Me.Text1.Style = "background-color: White; color: Black; font-size: 8.25pt; font-weight: bold; text" &
    "-align: left"
    Me.Text1.Text = "Date: JournalDate - Sales Order: SONumber - Reference: Reference"
    Me.Text1.Top = 0.21!
    Me.Text1.Width = 7.789001!
    '
    'GroupFooter2
    '
    Me.GroupFooter2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubTotalAmount1})
    Me.GroupFooter2.Height = 0.1596667!
    Me.GroupFooter2.KeepTogether = True
    Me.GroupFooter2.Name = "GroupFooter2"
    '
    'SubTotalAmount1
    '
    Me.SubTotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
    Me.SubTotalAmount1.CanGrow = False
    Me.SubTotalAmount1.DataField = "LineAmount"
    Me.SubTotalAmount1.Height = 0.1492222!
    Me.SubTotalAmount1.Left = 6.673!
    Me.SubTotalAmount1.Name = "SubTotalAmount1"
    Me.SubTotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
    Me.SubTotalAmount1.SummaryGroup = "GroupHeader2"
    Me.SubTotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
    Me.SubTotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
    Me.SubTotalAmount1.Text = "{#SubTotalAmount}"
    Me.SubTotalAmount1.Top = 0!
    Me.SubTotalAmount1.Width = 1.116!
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
    'arCustomerAccrualByCustomer
    '
    Me.MasterReport = False
    Me.DataMember = "tblCustomerAccrual"
    Me.DataSource = Me.DsCustomerAccrual1
    Me.PageSettings.Margins.Bottom = 0.15!
    Me.PageSettings.Margins.Left = 0.15!
    Me.PageSettings.Margins.Right = 0.15!
    Me.PageSettings.Margins.Top = 0.15!
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
    Me.PrintWidth = 7.947917!
    Me.Sections.Add(Me.ReportHeader1)
    Me.Sections.Add(Me.PageHeader1)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.GroupHeader2)
    Me.Sections.Add(Me.Detail1)
    Me.Sections.Add(Me.GroupFooter2)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.PageFooter1)
    Me.Sections.Add(Me.ReportFooter1)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size:" &
            " 10pt; color: Black; ddo-char-set: 204", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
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
    CType(Me.InvNumber1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.InvDescription1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Location1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DsCustomerAccrual1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupNameCustomer1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupNameDocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
  Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
  Friend WithEvents DsCustomerAccrual1 As dsCustomerAccrual
  Private WithEvents InvNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents InvDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents LineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents UnitPrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents ReportHeader1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
  Private WithEvents ReportFooter1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
  Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents GroupHeader2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
  Private WithEvents GroupFooter2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
  Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents GroupNameCustomer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents GroupNameDocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents SubTotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
  Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
  Private WithEvents txtLineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
  Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
End Class
End Namespace
