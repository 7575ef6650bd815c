Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class arInvGoodsInTransitDetails
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents ProviderName As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents PrintedOn As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Amount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsInvGoodsInTransit2 As dsInvGoodsInTransit
    Private WithEvents FromBin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Items1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents requiredDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ShippingStore1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Line5 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line6 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents SubTotalQuantity As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubTotalAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Desc As GrapeCity.ActiveReports.SectionReportModel.TextBox

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvGoodsInTransitDetails))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.FromBin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Amount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ShippingStore1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.requiredDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Items1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Desc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TotalQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Line5 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ProviderName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.PrintedOn = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsInvGoodsInTransit2 = New dsInvGoodsInTransit()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line6 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.SubTotalQuantity = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubTotalAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.FromBin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippingStore1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.requiredDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Items1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvGoodsInTransit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTotalQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubTotalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.FromBin1, Me.Quantity1, Me.Amount1, Me.Date1, Me.PartNumber1, Me.ShippingStore1, Me.requiredDate1})
        Me.Section3.Height = 0.2022501!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'FromBin1
        '
        Me.FromBin1.CanGrow = False
        Me.FromBin1.DataField = "strFromBinLoc"
        Me.FromBin1.Height = 0.15!
        Me.FromBin1.Left = 3.948!
        Me.FromBin1.Name = "FromBin1"
        Me.FromBin1.OutputFormat = resources.GetString("FromBin1.OutputFormat")
        Me.FromBin1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.FromBin1.Text = "From Bin"
        Me.FromBin1.Top = 0.031!
        Me.FromBin1.Width = 0.6!
        '
        'Quantity1
        '
        Me.Quantity1.CanGrow = False
        Me.Quantity1.DataField = "decQty"
        Me.Quantity1.Height = 0.15!
        Me.Quantity1.Left = 5.635!
        Me.Quantity1.Name = "Quantity1"
        Me.Quantity1.OutputFormat = resources.GetString("Quantity1.OutputFormat")
        Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Quantity1.Text = "Quantity"
        Me.Quantity1.Top = 0.031!
        Me.Quantity1.Width = 1.063!
        '
        'Amount1
        '
        Me.Amount1.CanGrow = False
        Me.Amount1.DataField = "decAmount"
        Me.Amount1.Height = 0.15!
        Me.Amount1.Left = 6.738!
        Me.Amount1.Name = "Amount1"
        Me.Amount1.OutputFormat = resources.GetString("Amount1.OutputFormat")
        Me.Amount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Amount1.Text = "Amount"
        Me.Amount1.Top = 0.031!
        Me.Amount1.Width = 0.99!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "dteJournalDate"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.295!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.031!
        Me.Date1.Width = 1.123!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "strTrfDocID"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 1.469!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mode: inherit"
        Me.PartNumber1.Text = "Document Number"
        Me.PartNumber1.Top = 0.031!
        Me.PartNumber1.Width = 1.382!
        '
        'ShippingStore1
        '
        Me.ShippingStore1.CanGrow = False
        Me.ShippingStore1.DataField = "strFromLoc"
        Me.ShippingStore1.Height = 0.15!
        Me.ShippingStore1.Left = 2.887!
        Me.ShippingStore1.Name = "ShippingStore1"
        Me.ShippingStore1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ShippingStore1.Text = "Shipping Store"
        Me.ShippingStore1.Top = 0.031!
        Me.ShippingStore1.Width = 1.0!
        '
        'requiredDate1
        '
        Me.requiredDate1.CanGrow = False
        Me.requiredDate1.DataField = "dteRequiredDate"
        Me.requiredDate1.Height = 0.15!
        Me.requiredDate1.Left = 4.595!
        Me.requiredDate1.Name = "requiredDate1"
        Me.requiredDate1.OutputFormat = resources.GetString("requiredDate1.OutputFormat")
        Me.requiredDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mode: inherit"
        Me.requiredDate1.Text = "Receving Date"
        Me.requiredDate1.Top = 0.031!
        Me.requiredDate1.Width = 1.01!
        '
        'Items1
        '
        Me.Items1.DataField = "strPartNumber"
        Me.Items1.Height = 0.15!
        Me.Items1.Left = 0.062!
        Me.Items1.Name = "Items1"
        Me.Items1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Items1.Text = "Items"
        Me.Items1.Top = 0.021!
        Me.Items1.Width = 1.356!
        '
        'Desc
        '
        Me.Desc.DataField = "strDesc"
        Me.Desc.Height = 0.15!
        Me.Desc.Left = 1.469!
        Me.Desc.Name = "Desc"
        Me.Desc.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-space: inherit; ddo-wrap-mode: inherit"
        Me.Desc.Text = "Desc"
        Me.Desc.Top = 0.021!
        Me.Desc.Width = 3.069!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line2, Me.TotalQty1, Me.Line3, Me.Line4, Me.TotalAmount1, Me.Line5})
        Me.Section4.Height = 0.3402778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 5.635!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.261!
        Me.Line2.Width = 1.063!
        Me.Line2.X1 = 5.635!
        Me.Line2.X2 = 6.698!
        Me.Line2.Y1 = 0.261!
        Me.Line2.Y2 = 0.261!
        '
        'TotalQty1
        '
        Me.TotalQty1.DataField = "decQty"
        Me.TotalQty1.Height = 0.15!
        Me.TotalQty1.Left = 5.635!
        Me.TotalQty1.Name = "TotalQty1"
        Me.TotalQty1.OutputFormat = resources.GetString("TotalQty1.OutputFormat")
        Me.TotalQty1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TotalQty1.SummaryGroup = "GroupHeader1"
        Me.TotalQty1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.TotalQty1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalQty1.Text = "TotalQTY"
        Me.TotalQty1.Top = 0.08800001!
        Me.TotalQty1.Width = 1.063!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 6.738!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.261!
        Me.Line3.Width = 0.9900002!
        Me.Line3.X1 = 6.738!
        Me.Line3.X2 = 7.728!
        Me.Line3.Y1 = 0.261!
        Me.Line3.Y2 = 0.261!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 6.738!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.278!
        Me.Line4.Width = 0.9900002!
        Me.Line4.X1 = 6.738!
        Me.Line4.X2 = 7.728!
        Me.Line4.Y1 = 0.278!
        Me.Line4.Y2 = 0.278!
        '
        'TotalAmount1
        '
        Me.TotalAmount1.DataField = "decAmount"
        Me.TotalAmount1.Height = 0.15!
        Me.TotalAmount1.Left = 6.738!
        Me.TotalAmount1.Name = "TotalAmount1"
        Me.TotalAmount1.OutputFormat = resources.GetString("TotalAmount1.OutputFormat")
        Me.TotalAmount1.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.TotalAmount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TotalAmount1.Text = "TotalAmount"
        Me.TotalAmount1.Top = 0.088!
        Me.TotalAmount1.Width = 0.99!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 5.635!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.278!
        Me.Line5.Width = 1.063!
        Me.Line5.X1 = 5.635!
        Me.Line5.X2 = 6.698!
        Me.Line5.Y1 = 0.278!
        Me.Line5.Y2 = 0.278!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text10, Me.Label1, Me.Label6, Me.Label10, Me.Label2, Me.Label5, Me.Label8, Me.Label3})
        Me.Section2.Height = 0.8437497!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.062!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.666!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.302!
        Me.ReportInfo1.Left = 0.05900002!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.669!
        '
        'Text10
        '
        Me.Text10.DataField = "= ""Goods In Transit Detail "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1766668!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.059!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Goods In Transit Detail " & vbLf & "{?StartDate}" & vbLf & " to " & vbLf & "{?FinishDate}"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 7.669!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.469!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label1.Text = "Document Number"
        Me.Label1.Top = 0.611!
        Me.Label1.Width = 1.382!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.635!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label6.Text = "Quantity"
        Me.Label6.Top = 0.611!
        Me.Label6.Width = 1.063!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.738!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label10.Text = "Amount"
        Me.Label10.Top = 0.611!
        Me.Label10.Width = 0.9900002!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.938!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label2.Text = "From Bin"
        Me.Label2.Top = 0.611!
        Me.Label2.Width = 0.6!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 2.887!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label5.Text = "Shipping Store"
        Me.Label5.Top = 0.611!
        Me.Label5.Width = 1.0!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.295!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label8.Text = "Date"
        Me.Label8.Top = 0.611!
        Me.Label8.Width = 1.123!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.605!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label3.Text = "Required Date"
        Me.Label3.Top = 0.611!
        Me.Label3.Width = 1.0!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ProviderName, Me.PrintedOn})
        Me.Section5.Height = 0.3125!
        Me.Section5.Name = "Section5"
        '
        'ProviderName
        '
        Me.ProviderName.Height = 0.1534722!
        Me.ProviderName.HyperLink = Nothing
        Me.ProviderName.Left = 0.06200004!
        Me.ProviderName.Name = "ProviderName"
        Me.ProviderName.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.ProviderName.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.ProviderName.Top = 0.112!
        Me.ProviderName.Width = 7.666!
        '
        'PrintedOn
        '
        Me.PrintedOn.FormatString = "Printed On : {RunDateTime:}"
        Me.PrintedOn.Height = 0.2!
        Me.PrintedOn.Left = 0.062!
        Me.PrintedOn.Name = "PrintedOn"
        Me.PrintedOn.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.PrintedOn.Top = 0.06500001!
        Me.PrintedOn.Width = 7.666!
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
        'ReportPara
        '
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        '
        'DsInvGoodsInTransit2
        '
        Me.DsInvGoodsInTransit2.DataSetName = "dsInvGoodsInTransit"
        Me.DsInvGoodsInTransit2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Items1, Me.Desc})
        Me.GroupHeader1.DataField = "strPartNumber"
        Me.GroupHeader1.Height = 0.1875!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.Line6, Me.SubTotalQuantity, Me.SubTotalAmount})
        Me.GroupFooter1.Height = 0.283!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 5.635!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.03!
        Me.Line1.Width = 1.063!
        Me.Line1.X1 = 5.635!
        Me.Line1.X2 = 6.698!
        Me.Line1.Y1 = 0.03!
        Me.Line1.Y2 = 0.03!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 6.738!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.03!
        Me.Line6.Width = 0.9900002!
        Me.Line6.X1 = 6.738!
        Me.Line6.X2 = 7.728!
        Me.Line6.Y1 = 0.03!
        Me.Line6.Y2 = 0.03!
        '
        'SubTotalQuantity
        '
        Me.SubTotalQuantity.CanGrow = False
        Me.SubTotalQuantity.DataField = "decQty"
        Me.SubTotalQuantity.Height = 0.15!
        Me.SubTotalQuantity.Left = 5.635!
        Me.SubTotalQuantity.Name = "SubTotalQuantity"
        Me.SubTotalQuantity.OutputFormat = resources.GetString("SubTotalQuantity.OutputFormat")
        Me.SubTotalQuantity.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubTotalQuantity.SummaryGroup = "GroupHeader1"
        Me.SubTotalQuantity.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubTotalQuantity.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SubTotalQuantity.Text = "#SubTotalQuantity"
        Me.SubTotalQuantity.Top = 0.071!
        Me.SubTotalQuantity.Width = 1.063!
        '
        'SubTotalAmount
        '
        Me.SubTotalAmount.CanGrow = False
        Me.SubTotalAmount.DataField = "decAmount"
        Me.SubTotalAmount.Height = 0.15!
        Me.SubTotalAmount.Left = 6.738!
        Me.SubTotalAmount.Name = "SubTotalAmount"
        Me.SubTotalAmount.OutputFormat = resources.GetString("SubTotalAmount.OutputFormat")
        Me.SubTotalAmount.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubTotalAmount.SummaryGroup = "GroupHeader1"
        Me.SubTotalAmount.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SubTotalAmount.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SubTotalAmount.Text = "#SubTotalAmount"
        Me.SubTotalAmount.Top = 0.071!
        Me.SubTotalAmount.Width = 0.99!
        '
        'arInvGoodsInTransitDetails
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvGoodsInTransit"
        Me.DataSource = Me.DsInvGoodsInTransit2
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.787333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.FromBin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Amount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippingStore1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.requiredDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Items1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvGoodsInTransit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTotalQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubTotalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
