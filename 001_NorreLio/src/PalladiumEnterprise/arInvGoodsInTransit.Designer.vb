Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvGoodsInTransit
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvGoodsInTransit))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtShippingStore = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalQuantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalAmount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtReceiveingStore = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RequiredDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GrandTotalqty = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GrandTotalAmount = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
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
        Me.DsInvGoodsInTransit1 = New NorreLio.PalladiumEnterprise.dsInvGoodsInTransit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShippingStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReceiveingStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RequiredDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandTotalqty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrandTotalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvGoodsInTransit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.txtShippingStore, Me.TotalQuantity1, Me.TotalAmount1, Me.txtReceiveingStore, Me.Date1, Me.RequiredDate1})
        Me.Section3.Height = 0.171!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "strTrfDocID"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.862!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.PartNumber1.Text = "Document Number"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.062!
        '
        'txtShippingStore
        '
        Me.txtShippingStore.CanGrow = False
        Me.txtShippingStore.DataField = "strFromLoc"
        Me.txtShippingStore.Height = 0.15!
        Me.txtShippingStore.Left = 1.966!
        Me.txtShippingStore.Name = "txtShippingStore"
        Me.txtShippingStore.OutputFormat = resources.GetString("txtShippingStore.OutputFormat")
        Me.txtShippingStore.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.txtShippingStore.Text = "Shipping Store."
        Me.txtShippingStore.Top = 0.0!
        Me.txtShippingStore.Width = 1.051!
        '
        'TotalQuantity1
        '
        Me.TotalQuantity1.CanGrow = False
        Me.TotalQuantity1.DataField = "decQty"
        Me.TotalQuantity1.Height = 0.15!
        Me.TotalQuantity1.Left = 5.33!
        Me.TotalQuantity1.Name = "TotalQuantity1"
        Me.TotalQuantity1.OutputFormat = resources.GetString("TotalQuantity1.OutputFormat")
        Me.TotalQuantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalQuantity1.Text = "Total Quantity."
        Me.TotalQuantity1.Top = 0.0!
        Me.TotalQuantity1.Width = 1.208!
        '
        'TotalAmount1
        '
        Me.TotalAmount1.CanGrow = False
        Me.TotalAmount1.DataField = "decAmount"
        Me.TotalAmount1.Height = 0.15!
        Me.TotalAmount1.Left = 6.598001!
        Me.TotalAmount1.Name = "TotalAmount1"
        Me.TotalAmount1.OutputFormat = resources.GetString("TotalAmount1.OutputFormat")
        Me.TotalAmount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalAmount1.Text = "Total Amount."
        Me.TotalAmount1.Top = 0.0!
        Me.TotalAmount1.Width = 1.213!
        '
        'txtReceiveingStore
        '
        Me.txtReceiveingStore.CanGrow = False
        Me.txtReceiveingStore.DataField = "strToLoc"
        Me.txtReceiveingStore.Height = 0.15!
        Me.txtReceiveingStore.Left = 3.067!
        Me.txtReceiveingStore.Name = "txtReceiveingStore"
        Me.txtReceiveingStore.OutputFormat = resources.GetString("txtReceiveingStore.OutputFormat")
        Me.txtReceiveingStore.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.txtReceiveingStore.Text = "Receiveing Store."
        Me.txtReceiveingStore.Top = 0.0!
        Me.txtReceiveingStore.Width = 1.229!
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "dteJournalDate"
        Me.Date1.Height = 0.15!
        Me.Date1.Left = 0.063!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-sp" &
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.Date1.Text = "Date"
        Me.Date1.Top = 0.0!
        Me.Date1.Width = 0.747!
        '
        'RequiredDate1
        '
        Me.RequiredDate1.CanGrow = False
        Me.RequiredDate1.DataField = "dteRequiredDate"
        Me.RequiredDate1.Height = 0.15!
        Me.RequiredDate1.Left = 4.338!
        Me.RequiredDate1.Name = "RequiredDate1"
        Me.RequiredDate1.OutputFormat = resources.GetString("RequiredDate1.OutputFormat")
        Me.RequiredDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-s" &
    "pace: inherit; ddo-wrap-mode: inherit"
        Me.RequiredDate1.Text = "Receving Date"
        Me.RequiredDate1.Top = 0.0!
        Me.RequiredDate1.Width = 0.9400001!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.GrandTotalqty, Me.GrandTotalAmount})
        Me.Section4.Height = 0.373!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 5.33!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.279!
        Me.Line1.Width = 1.208!
        Me.Line1.X1 = 5.33!
        Me.Line1.X2 = 6.538!
        Me.Line1.Y1 = 0.279!
        Me.Line1.Y2 = 0.279!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 5.33!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.303!
        Me.Line2.Width = 1.208!
        Me.Line2.X1 = 5.33!
        Me.Line2.X2 = 6.538!
        Me.Line2.Y1 = 0.303!
        Me.Line2.Y2 = 0.303!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 6.598001!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.279!
        Me.Line3.Width = 1.212999!
        Me.Line3.X1 = 6.598001!
        Me.Line3.X2 = 7.811!
        Me.Line3.Y1 = 0.279!
        Me.Line3.Y2 = 0.279!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 6.598001!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.303!
        Me.Line4.Width = 1.212999!
        Me.Line4.X1 = 6.598001!
        Me.Line4.X2 = 7.811!
        Me.Line4.Y1 = 0.303!
        Me.Line4.Y2 = 0.303!
        '
        'GrandTotalqty
        '
        Me.GrandTotalqty.CanGrow = False
        Me.GrandTotalqty.DataField = "decQty"
        Me.GrandTotalqty.DistinctField = "strTrfDocID"
        Me.GrandTotalqty.Height = 0.15!
        Me.GrandTotalqty.Left = 5.33!
        Me.GrandTotalqty.Name = "GrandTotalqty"
        Me.GrandTotalqty.OutputFormat = resources.GetString("GrandTotalqty.OutputFormat")
        Me.GrandTotalqty.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GrandTotalqty.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.GrandTotalqty.Text = "#GrandTotalqty"
        Me.GrandTotalqty.Top = 0.103!
        Me.GrandTotalqty.Width = 1.208!
        '
        'GrandTotalAmount
        '
        Me.GrandTotalAmount.CanGrow = False
        Me.GrandTotalAmount.DataField = "decAmount"
        Me.GrandTotalAmount.DistinctField = "strTrfDocID"
        Me.GrandTotalAmount.Height = 0.15!
        Me.GrandTotalAmount.Left = 6.598001!
        Me.GrandTotalAmount.Name = "GrandTotalAmount"
        Me.GrandTotalAmount.OutputFormat = resources.GetString("GrandTotalAmount.OutputFormat")
        Me.GrandTotalAmount.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" &
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GrandTotalAmount.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.GrandTotalAmount.Text = "#GrandTotalAmount"
        Me.GrandTotalAmount.Top = 0.103!
        Me.GrandTotalAmount.Width = 1.213!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label5, Me.Label2, Me.Label6, Me.Label4, Me.Label8, Me.Label3})
        Me.Section2.Height = 0.8437497!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.063!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.748!
        '
        'Text10
        '
        Me.Text10.DataField = "= ""Goods In Transit Summary "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.2916667!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.063!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Goods In Transit Summary " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text10.Top = 0.323!
        Me.Text10.Width = 7.748001!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.302!
        Me.ReportInfo1.Left = 0.06300002!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.0!
        Me.ReportInfo1.Width = 7.748!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.862!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label1.Text = "Document Number"
        Me.Label1.Top = 0.642!
        Me.Label1.Width = 1.062!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.966!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label5.Text = "Shipping Store"
        Me.Label5.Top = 0.642!
        Me.Label5.Width = 1.051!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.33!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label2.Text = "Total Quantity"
        Me.Label2.Top = 0.642!
        Me.Label2.Width = 1.208!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.598001!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label6.Text = "Total Amount"
        Me.Label6.Top = 0.642!
        Me.Label6.Width = 1.213!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.067!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label4.Text = "Receiving Store"
        Me.Label4.Top = 0.642!
        Me.Label4.Width = 1.229!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.063!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label8.Text = "Date"
        Me.Label8.Top = 0.642!
        Me.Label8.Width = 0.747!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.338!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label3.Text = "Required Date"
        Me.Label3.Top = 0.642!
        Me.Label3.Width = 0.9400007!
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
        Me.ProviderName.Left = 0.06299996!
        Me.ProviderName.Name = "ProviderName"
        Me.ProviderName.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.ProviderName.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.example)"
        Me.ProviderName.Top = 0.112!
        Me.ProviderName.Width = 7.748333!
        '
        'PrintedOn
        '
        Me.PrintedOn.FormatString = "Printed On : {RunDateTime:}"
        Me.PrintedOn.Height = 0.2!
        Me.PrintedOn.Left = 0.063!
        Me.PrintedOn.Name = "PrintedOn"
        Me.PrintedOn.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.PrintedOn.Top = 0.112!
        Me.PrintedOn.Width = 7.748!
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
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.DateTime
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.DateTime
        '
        'DsInvGoodsInTransit1
        '
        Me.DsInvGoodsInTransit1.DataSetName = "dsInvGoodsInTransit"
        Me.DsInvGoodsInTransit1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arInvGoodsInTransit
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvGoodsInTransit"
        Me.DataSource = Me.DsInvGoodsInTransit1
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
        Me.PrintWidth = 7.828751!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-siz" &
            "e: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186" &
            "", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShippingStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReceiveingStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RequiredDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandTotalqty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrandTotalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvGoodsInTransit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtShippingStore As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents txtReceiveingStore As GrapeCity.ActiveReports.SectionReportModel.TextBox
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
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents PrintedOn As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents RequiredDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsInvGoodsInTransit1 As NorreLio.PalladiumEnterprise.dsInvGoodsInTransit
    Private WithEvents TotalQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalAmount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GrandTotalqty As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GrandTotalAmount As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
