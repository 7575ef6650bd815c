Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arVendorAccrualByItem
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arVendorAccrualByItem))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Vendor1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.JournalDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PONumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DeliveryNote1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReceivedQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Unit1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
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
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameInvNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameLocation1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SubTotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsVendorAccrual1 = New NorreLio.PalladiumEnterprise.dsVendorAccrual()
        CType(Me.Vendor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PONumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeliveryNote1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReceivedQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameInvNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameLocation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsVendorAccrual1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Vendor1, Me.JournalDate1, Me.DocNumber1, Me.PONumber1, Me.DeliveryNote1, Me.ReceivedQty1, Me.Unit1, Me.LineAmount1, Me.UnitPrice1})
        Me.Section3.Height = 0.167!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Vendor1
        '
        Me.Vendor1.CanGrow = False
        Me.Vendor1.DataField = "Vendor"
        Me.Vendor1.Height = 0.1534722!
        Me.Vendor1.Left = 0.083!
        Me.Vendor1.Name = "Vendor1"
        Me.Vendor1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Vendor1.Text = "Vendor"
        Me.Vendor1.Top = 0.0!
        Me.Vendor1.Width = 2.927!
        '
        'JournalDate1
        '
        Me.JournalDate1.CanGrow = False
        Me.JournalDate1.DataField = "JournalDate"
        Me.JournalDate1.Height = 0.1534722!
        Me.JournalDate1.Left = 3.078!
        Me.JournalDate1.Name = "JournalDate1"
        Me.JournalDate1.OutputFormat = resources.GetString("JournalDate1.OutputFormat")
        Me.JournalDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.JournalDate1.Text = "JournalDate"
        Me.JournalDate1.Top = 0.0!
        Me.JournalDate1.Width = 0.7190001!
        '
        'DocNumber1
        '
        Me.DocNumber1.CanGrow = False
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.1534722!
        Me.DocNumber1.Left = 3.849!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Width = 1.104!
        '
        'PONumber1
        '
        Me.PONumber1.CanGrow = False
        Me.PONumber1.DataField = "PONumber"
        Me.PONumber1.Height = 0.1534722!
        Me.PONumber1.Left = 5.016!
        Me.PONumber1.Name = "PONumber1"
        Me.PONumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PONumber1.Text = "PONumber"
        Me.PONumber1.Top = 0.0!
        Me.PONumber1.Width = 1.104!
        '
        'DeliveryNote1
        '
        Me.DeliveryNote1.CanGrow = False
        Me.DeliveryNote1.DataField = "DeliveryNote"
        Me.DeliveryNote1.Height = 0.1534722!
        Me.DeliveryNote1.Left = 6.183!
        Me.DeliveryNote1.Name = "DeliveryNote1"
        Me.DeliveryNote1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DeliveryNote1.Text = "DeliveryNote"
        Me.DeliveryNote1.Top = 0.0!
        Me.DeliveryNote1.Width = 1.119!
        '
        'ReceivedQty1
        '
        Me.ReceivedQty1.CanGrow = False
        Me.ReceivedQty1.DataField = "ReceivedQty"
        Me.ReceivedQty1.Height = 0.1534722!
        Me.ReceivedQty1.Left = 8.484!
        Me.ReceivedQty1.Name = "ReceivedQty1"
        Me.ReceivedQty1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReceivedQty1.Text = "ReceivedQty"
        Me.ReceivedQty1.Top = 5.960464E-08!
        Me.ReceivedQty1.Width = 0.6040001!
        '
        'Unit1
        '
        Me.Unit1.CanGrow = False
        Me.Unit1.DataField = "Unit"
        Me.Unit1.Height = 0.1534722!
        Me.Unit1.Left = 9.151!
        Me.Unit1.Name = "Unit1"
        Me.Unit1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Unit1.Text = "Unit"
        Me.Unit1.Top = 5.960464E-08!
        Me.Unit1.Width = 0.3960009!
        '
        'LineAmount1
        '
        Me.LineAmount1.CanGrow = False
        Me.LineAmount1.DataField = "LineAmount"
        Me.LineAmount1.Height = 0.1534722!
        Me.LineAmount1.Left = 9.599001!
        Me.LineAmount1.Name = "LineAmount1"
        Me.LineAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LineAmount1.Text = "LineAmount"
        Me.LineAmount1.Top = 5.960464E-08!
        Me.LineAmount1.Width = 1.030999!
        '
        'UnitPrice1
        '
        Me.UnitPrice1.DataField = "UnitPrice"
        Me.UnitPrice1.Height = 0.1534722!
        Me.UnitPrice1.Left = 7.349!
        Me.UnitPrice1.Name = "UnitPrice1"
        Me.UnitPrice1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.UnitPrice1.Text = "UnitPrice"
        Me.UnitPrice1.Top = 0.0!
        Me.UnitPrice1.Width = 1.072999!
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
        Me.Section4.Height = 0.32!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'txtLineAmount1
        '
        Me.txtLineAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.txtLineAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.txtLineAmount1.DataField = "LineAmount"
        Me.txtLineAmount1.Height = 0.2!
        Me.txtLineAmount1.Left = 9.599001!
        Me.txtLineAmount1.Name = "txtLineAmount1"
        Me.txtLineAmount1.Style = "font-size: 10pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-" & _
    "char-set: 1; ddo-wrap-mode: nowrap"
        Me.txtLineAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.txtLineAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.txtLineAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.txtLineAmount1.Text = "txtLineAmount1"
        Me.txtLineAmount1.Top = 0.05!
        Me.txtLineAmount1.Width = 1.030999!
        '
        'Label2
        '
        Me.Label2.Height = 0.2!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.08300018!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 10pt; font-weight: bold; text-align: right; ddo-char-set: 1"
        Me.Label2.Text = "Total:"
        Me.Label2.Top = 0.05!
        Me.Label2.Width = 9.464001!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.Label1})
        Me.Section2.Height = 0.833!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.167!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Vendor Accrual by Item As At "" + param:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.08333334!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Vendor Accrual by Item"
        Me.Text15.Top = 0.3333333!
        Me.Text15.Width = 11.16667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.167!
        '
        'TextBox1
        '
        Me.TextBox1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox1.Height = 0.158!
        Me.TextBox1.Left = 0.083!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Text = "Vendor"
        Me.TextBox1.Top = 0.6670001!
        Me.TextBox1.Width = 2.927!
        '
        'TextBox2
        '
        Me.TextBox2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox2.Height = 0.158!
        Me.TextBox2.Left = 3.078!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "Date"
        Me.TextBox2.Top = 0.6670001!
        Me.TextBox2.Width = 0.7190001!
        '
        'TextBox3
        '
        Me.TextBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox3.Height = 0.158!
        Me.TextBox3.Left = 3.849!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Text = "Document Number"
        Me.TextBox3.Top = 0.6670001!
        Me.TextBox3.Width = 1.104!
        '
        'TextBox4
        '
        Me.TextBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox4.Height = 0.158!
        Me.TextBox4.Left = 5.016!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Text = "Purchase Order"
        Me.TextBox4.Top = 0.6670001!
        Me.TextBox4.Width = 1.104001!
        '
        'TextBox5
        '
        Me.TextBox5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox5.Height = 0.158!
        Me.TextBox5.Left = 6.183!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Text = "Delivery Note"
        Me.TextBox5.Top = 0.6670001!
        Me.TextBox5.Width = 1.119!
        '
        'TextBox6
        '
        Me.TextBox6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox6.Height = 0.158!
        Me.TextBox6.Left = 8.484!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "text-align: right"
        Me.TextBox6.Text = "Rec'd Qty"
        Me.TextBox6.Top = 0.6670001!
        Me.TextBox6.Width = 0.6040005!
        '
        'TextBox7
        '
        Me.TextBox7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox7.Height = 0.158!
        Me.TextBox7.Left = 9.151!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Text = "Unit"
        Me.TextBox7.Top = 0.6670001!
        Me.TextBox7.Width = 0.3960013!
        '
        'TextBox8
        '
        Me.TextBox8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TextBox8.Height = 0.158!
        Me.TextBox8.Left = 9.599!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "text-align: right"
        Me.TextBox8.Text = "Amount"
        Me.TextBox8.Top = 0.6670001!
        Me.TextBox8.Width = 1.031001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.158!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 7.349001!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Unit Price"
        Me.Label1.Top = 0.6670001!
        Me.Label1.Width = 1.072999!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16, Me.ReportInfo2})
        Me.Section5.Height = 0.273!
        Me.Section5.Name = "Section5"
        '
        'Text16
        '
        Me.Text16.DataField = "=param:ReportFooter"
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.08300018!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.Text16.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text16.Top = 0.07300001!
        Me.Text16.Width = 11.167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.07300001!
        Me.ReportInfo2.Width = 11.167!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameInvNumber1})
        Me.GroupHeaderSection1.DataField = "InvNumber"
        Me.GroupHeaderSection1.Height = 0.28!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameInvNumber1
        '
        Me.GroupNameInvNumber1.CanGrow = False
        Me.GroupNameInvNumber1.DataField = "InvNumber"
        Me.GroupNameInvNumber1.Height = 0.195!
        Me.GroupNameInvNumber1.Left = 0.083!
        Me.GroupNameInvNumber1.Name = "GroupNameInvNumber1"
        Me.GroupNameInvNumber1.Style = "background-color: White; color: Black; font-size: 9.75pt; font-weight: bold; tex" & _
    "t-align: left"
        Me.GroupNameInvNumber1.Text = "GroupName InvNumber InvDescription"
        Me.GroupNameInvNumber1.Top = 0.04!
        Me.GroupNameInvNumber1.Width = 10.547!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalAmount1, Me.Text11})
        Me.GroupFooterSection1.Height = 0.28!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'TotalAmount1
        '
        Me.TotalAmount1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.TotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalAmount1.CanGrow = False
        Me.TotalAmount1.DataField = "LineAmount"
        Me.TotalAmount1.Height = 0.1534722!
        Me.TotalAmount1.Left = 9.599001!
        Me.TotalAmount1.Name = "TotalAmount1"
        Me.TotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalAmount1.SummaryGroup = "GroupHeaderSection1"
        Me.TotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.TotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalAmount1.Text = "{#TotalAmount}"
        Me.TotalAmount1.Top = 0.05!
        Me.TotalAmount1.Width = 1.030999!
        '
        'Text11
        '
        Me.Text11.DataField = "=""Total: "" + InvNumber"
        Me.Text11.Height = 0.1534722!
        Me.Text11.HyperLink = Nothing
        Me.Text11.Left = 0.08299994!
        Me.Text11.Name = "Text11"
        Me.Text11.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
    "ign: right"
        Me.Text11.Text = "Total: GroupName InvNumber InvDescription"
        Me.Text11.Top = 0.05!
        Me.Text11.Width = 9.464001!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameLocation1})
        Me.GroupHeaderSection2.DataField = "Location"
        Me.GroupHeaderSection2.Height = 0.24!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameLocation1
        '
        Me.GroupNameLocation1.CanGrow = False
        Me.GroupNameLocation1.DataField = "Location"
        Me.GroupNameLocation1.Height = 0.1534722!
        Me.GroupNameLocation1.Left = 0.083!
        Me.GroupNameLocation1.Name = "GroupNameLocation1"
        Me.GroupNameLocation1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.GroupNameLocation1.Text = "GroupName Location"
        Me.GroupNameLocation1.Top = 0.04!
        Me.GroupNameLocation1.Width = 10.547!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubTotalAmount1, Me.Text10})
        Me.GroupFooterSection2.Height = 0.26!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SubTotalAmount1
        '
        Me.SubTotalAmount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SubTotalAmount1.CanGrow = False
        Me.SubTotalAmount1.DataField = "LineAmount"
        Me.SubTotalAmount1.Height = 0.1534722!
        Me.SubTotalAmount1.Left = 9.599001!
        Me.SubTotalAmount1.Name = "SubTotalAmount1"
        Me.SubTotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubTotalAmount1.SummaryGroup = "GroupHeaderSection2"
        Me.SubTotalAmount1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubTotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SubTotalAmount1.Text = "{#SubTotalAmount}"
        Me.SubTotalAmount1.Top = 0.05!
        Me.SubTotalAmount1.Width = 1.030999!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Total: "" + Location"
        Me.Text10.Height = 0.1534722!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08299994!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Text10.Text = "Total: Location"
        Me.Text10.Top = 0.05!
        Me.Text10.Width = 9.464001!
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
        'DsVendorAccrual1
        '
        Me.DsVendorAccrual1.DataSetName = "dsVendorAccrual"
        Me.DsVendorAccrual1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arVendorAccrualByItem
        '
        Me.MasterReport = False
        Me.DataMember = "tblVendorAccrual"
        Me.DataSource = Me.DsVendorAccrual1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1680555!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 11.35694!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bl" & _
            "ack; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Vendor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JournalDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PONumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeliveryNote1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReceivedQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameInvNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameLocation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsVendorAccrual1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Vendor1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents JournalDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PONumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DeliveryNote1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReceivedQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Unit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameInvNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameLocation1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SubTotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsVendorAccrual1 As NorreLio.PalladiumEnterprise.dsVendorAccrual
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents UnitPrice1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtLineAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
