Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustomerAccrualByItem
    Inherits GrapeCity.ActiveReports.SectionReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustomerAccrualByItem))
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
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Customer1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SONumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Reference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Qty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitPrice1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsCustomerAccrual1 = New NorreLio.PalladiumEnterprise.dsCustomerAccrual()
        Me.ReportHeader1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.ReportFooter1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.txtLineAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameInvNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeader2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SubTotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SONumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustomerAccrual1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameInvNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.Label1})
        Me.PageHeader1.Height = 0.8333337!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.08300006!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.167!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Customer Accrual by Item As At "" + param:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.083!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Customer Accrual by Item"
        Me.Text15.Top = 0.333!
        Me.Text15.Width = 11.167!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.167!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.158!
        Me.TextBox1.Left = 0.083!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt"
        Me.TextBox1.Text = "Customer"
        Me.TextBox1.Top = 0.6670001!
        Me.TextBox1.Width = 2.938!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.158!
        Me.TextBox2.Left = 3.062!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8.25pt"
        Me.TextBox2.Text = "Date"
        Me.TextBox2.Top = 0.6670001!
        Me.TextBox2.Width = 0.7300003!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.158!
        Me.TextBox3.Left = 3.833!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8.25pt"
        Me.TextBox3.Text = "Document Number"
        Me.TextBox3.Top = 0.6670001!
        Me.TextBox3.Width = 1.114!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.158!
        Me.TextBox4.Left = 5.0!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8.25pt"
        Me.TextBox4.Text = "Sales Order"
        Me.TextBox4.Top = 0.6670001!
        Me.TextBox4.Width = 1.104!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.158!
        Me.TextBox5.Left = 6.166999!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8.25pt"
        Me.TextBox5.Text = "Reference"
        Me.TextBox5.Top = 0.6670001!
        Me.TextBox5.Width = 1.459001!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.158!
        Me.TextBox6.Left = 8.823!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-size: 8.25pt; text-align: right"
        Me.TextBox6.Text = "Quantity"
        Me.TextBox6.Top = 0.6670001!
        Me.TextBox6.Width = 0.6150011!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.158!
        Me.TextBox7.Left = 9.49!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8.25pt"
        Me.TextBox7.Text = "Unit"
        Me.TextBox7.Top = 0.6670001!
        Me.TextBox7.Width = 0.3960004!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.158!
        Me.TextBox8.Left = 9.937999!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-size: 8.25pt; text-align: right"
        Me.TextBox8.Text = "Amount"
        Me.TextBox8.Top = 0.6670001!
        Me.TextBox8.Width = 1.031001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.158!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 7.687999!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Unit Price"
        Me.Label1.Top = 0.6670001!
        Me.Label1.Width = 1.083002!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Customer1, Me.JournalDate1, Me.DocNumber1, Me.SONumber1, Me.Reference1, Me.Qty1, Me.Unit1, Me.LineAmount1, Me.UnitPrice1})
        Me.Detail1.Height = 0.1666666!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'Customer1
        '
        Me.Customer1.CanGrow = False
        Me.Customer1.DataField = "Customer"
        Me.Customer1.Height = 0.1534722!
        Me.Customer1.Left = 0.083!
        Me.Customer1.Name = "Customer1"
        Me.Customer1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Customer1.Text = "Customer"
        Me.Customer1.Top = 0.0!
        Me.Customer1.Width = 2.938!
        '
        'JournalDate1
        '
        Me.JournalDate1.CanGrow = False
        Me.JournalDate1.DataField = "JournalDate"
        Me.JournalDate1.Height = 0.1534722!
        Me.JournalDate1.Left = 3.063!
        Me.JournalDate1.Name = "JournalDate1"
        Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
        Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.JournalDate1.Text = "JournalDate"
        Me.JournalDate1.Top = 0.0!
        Me.JournalDate1.Width = 0.7290003!
        '
        'DocNumber1
        '
        Me.DocNumber1.CanGrow = False
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.1534722!
        Me.DocNumber1.Left = 3.833!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Width = 1.114!
        '
        'SONumber1
        '
        Me.SONumber1.CanGrow = False
        Me.SONumber1.DataField = "SONumber"
        Me.SONumber1.Height = 0.1534722!
        Me.SONumber1.Left = 5.0!
        Me.SONumber1.Name = "SONumber1"
        Me.SONumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.SONumber1.Text = "SONumber"
        Me.SONumber1.Top = 0.0!
        Me.SONumber1.Width = 1.104!
        '
        'Reference1
        '
        Me.Reference1.CanGrow = False
        Me.Reference1.DataField = "Reference"
        Me.Reference1.Height = 0.1534722!
        Me.Reference1.Left = 6.167!
        Me.Reference1.Name = "Reference1"
        Me.Reference1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Reference1.Text = "Reference"
        Me.Reference1.Top = 0.0!
        Me.Reference1.Width = 1.459!
        '
        'Qty1
        '
        Me.Qty1.CanGrow = False
        Me.Qty1.DataField = "Qty"
        Me.Qty1.Height = 0.1534722!
        Me.Qty1.Left = 8.823!
        Me.Qty1.Name = "Qty1"
        Me.Qty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" &
    "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Qty1.Text = "Qty"
        Me.Qty1.Top = 0.0!
        Me.Qty1.Width = 0.6150004!
        '
        'Unit1
        '
        Me.Unit1.CanGrow = False
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.1534722!
        Me.Unit1.Left = 9.49!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 0.0!
        Me.Unit1.Width = 0.3960009!
        '
        'LineAmount1
        '
        Me.LineAmount1.CanGrow = False
        Me.LineAmount1.DataField = "LineAmount"
        Me.LineAmount1.Height = 0.1534722!
        Me.LineAmount1.Left = 9.938!
        Me.LineAmount1.Name = "LineAmount1"
        Me.LineAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LineAmount1.Text = "LineAmount"
        Me.LineAmount1.Top = 0.0!
        Me.LineAmount1.Width = 1.03125!
        '
        'UnitPrice1
        '
        Me.UnitPrice1.DataField = "UnitPrice"
        Me.UnitPrice1.Height = 0.1534722!
        Me.UnitPrice1.Left = 7.688!
        Me.UnitPrice1.Name = "UnitPrice1"
        Me.UnitPrice1.Style = "font-size: 8.25pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.UnitPrice1.Text = "UnitPrice"
        Me.UnitPrice1.Top = 0.0!
        Me.UnitPrice1.Width = 1.083001!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16, Me.ReportInfo2})
        Me.PageFooter1.Height = 0.273!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text16
        '
        Me.Text16.DataField = "=param:ReportFooter"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.08300018!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right"
        Me.Text16.Text = "Powered by Northwind Systems Inc.® - ©2017 (www.northwind.example)"
        Me.Text16.Top = 0.073!
        Me.Text16.Width = 11.16667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt"
        Me.ReportInfo2.Top = 0.073!
        Me.ReportInfo2.Width = 11.167!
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
        Me.ReportFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label2, Me.txtLineAmount1})
        Me.ReportFooter1.Height = 0.32!
        Me.ReportFooter1.KeepTogether = True
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.167!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label2.Text = "Total:"
        Me.Label2.Top = 0.05!
        Me.Label2.Width = 3.719!
        '
        'txtLineAmount1
        '
        Me.txtLineAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.txtLineAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtLineAmount1.DataField = "LineAmount"
        Me.txtLineAmount1.Height = 0.2!
        Me.txtLineAmount1.Left = 9.938001!
        Me.txtLineAmount1.Name = "txtLineAmount1"
        Me.txtLineAmount1.Style = "font-size: 10pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-c" &
    "har-set: 1; ddo-wrap-mode: nowrap"
        Me.txtLineAmount1.SummaryGroup = "GroupHeader1"
        Me.txtLineAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtLineAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtLineAmount1.Text = "txtLineAmount1"
        Me.txtLineAmount1.Top = 0.05!
        Me.txtLineAmount1.Width = 1.031!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameInvNumber1})
        Me.GroupHeader1.DataField = "InvNumber"
        Me.GroupHeader1.Height = 0.28!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupNameInvNumber1
        '
        Me.GroupNameInvNumber1.CanGrow = False
        Me.GroupNameInvNumber1.DataField = "InvNumber"
        Me.GroupNameInvNumber1.Height = 0.195!
        Me.GroupNameInvNumber1.Left = 0.0!
        Me.GroupNameInvNumber1.Name = "GroupNameInvNumber1"
        Me.GroupNameInvNumber1.Style = "background-color: White; color: Black; font-size: 9.75pt; font-weight: bold; tex" &
    "t-align: left"
        Me.GroupNameInvNumber1.Text = "GroupName InvNumber InvDescription"
        Me.GroupNameInvNumber1.Top = 0.04!
        Me.GroupNameInvNumber1.Width = 10.969!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalAmount1, Me.Text11})
        Me.GroupFooter1.Height = 0.28!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'TotalAmount1
        '
        Me.TotalAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalAmount1.CanGrow = False
        Me.TotalAmount1.DataField = "LineAmount"
        Me.TotalAmount1.Height = 0.1534722!
        Me.TotalAmount1.Left = 9.938001!
        Me.TotalAmount1.Name = "TotalAmount1"
        Me.TotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalAmount1.SummaryGroup = "GroupHeader1"
        Me.TotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalAmount1.Text = "{#TotalAmount}"
        Me.TotalAmount1.Top = 0.05!
        Me.TotalAmount1.Width = 1.03125!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Total: "" + InvNumber"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 6.167!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: right"
        Me.Text11.Text = "Total: GroupName InvNumber InvDescription"
        Me.Text11.Top = 0.05!
        Me.Text11.Width = 3.719!
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameLocation1})
        Me.GroupHeader2.DataField = "Location"
        Me.GroupHeader2.Height = 0.24!
        Me.GroupHeader2.KeepTogether = True
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'GroupNameLocation1
        '
        Me.GroupNameLocation1.CanGrow = False
        Me.GroupNameLocation1.DataField = "Location"
        Me.GroupNameLocation1.Height = 0.1534722!
        Me.GroupNameLocation1.Left = 0.0!
        Me.GroupNameLocation1.Name = "GroupNameLocation1"
        Me.GroupNameLocation1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-" &
    "align: left"
        Me.GroupNameLocation1.Text = "GroupName Location"
        Me.GroupNameLocation1.Top = 0.04!
        Me.GroupNameLocation1.Width = 10.969!
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubTotalAmount1, Me.Text10})
        Me.GroupFooter2.Height = 0.26!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'SubTotalAmount1
        '
        Me.SubTotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SubTotalAmount1.CanGrow = False
        Me.SubTotalAmount1.DataField = "LineAmount"
        Me.SubTotalAmount1.Height = 0.1534722!
        Me.SubTotalAmount1.Left = 9.938001!
        Me.SubTotalAmount1.Name = "SubTotalAmount1"
        Me.SubTotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubTotalAmount1.SummaryGroup = "GroupHeader2"
        Me.SubTotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubTotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SubTotalAmount1.Text = "{#SubTotalAmount}"
        Me.SubTotalAmount1.Top = 0.05!
        Me.SubTotalAmount1.Width = 1.03125!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Total: "" + Location"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 6.167001!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text10.Text = "Total: GroupName Location"
        Me.Text10.Top = 0.05!
        Me.Text10.Width = 3.719!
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
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arCustomerAccrualByItem
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustomerAccrual"
        Me.DataSource = Me.DsCustomerAccrual1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.17!
        Me.PageSettings.Margins.Right = 0.17!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.34375!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh" &
            "t: normal; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style" &
            ": italic", "Heading2", "Normal"))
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
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Customer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SONumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Qty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustomerAccrual1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLineAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameInvNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents DsCustomerAccrual1 As dsCustomerAccrual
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
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupNameInvNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupNameLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Customer1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SONumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Reference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Qty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitPrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubTotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents txtLineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
End Class
End Namespace
