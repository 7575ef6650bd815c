Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arShipment
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    'NOTE: The following procedure is required by the designer
    'It can be modified using the designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arShipment))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ShippedQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.RemainQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.InvOrdNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsShipment1 = New NorreLio.PalladiumEnterprise.dsShipment()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.ShipmentSummarySR = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippedQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemainQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvOrdNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsShipment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDesc1, Me.ShippedQty1, Me.RemainQty1, Me.InvOrdNumber1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "strPartNumber"
        Me.PartNumber1.DistinctField = ""
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 1.5!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.SummaryGroup = ""
        Me.PartNumber1.Text = "strPartNumber"
        Me.PartNumber1.Top = 0.0!
        Me.PartNumber1.Width = 1.65!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "strPartDesc"
        Me.PartDesc1.DistinctField = ""
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 3.25!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.SummaryGroup = ""
        Me.PartDesc1.Text = "strPartDesc"
        Me.PartDesc1.Top = 0.0!
        Me.PartDesc1.Width = 2.214!
        '
        'ShippedQty1
        '
        Me.ShippedQty1.CanGrow = False
        Me.ShippedQty1.DataField = "decShpQty"
        Me.ShippedQty1.DistinctField = ""
        Me.ShippedQty1.Height = 0.15!
        Me.ShippedQty1.Left = 5.572!
        Me.ShippedQty1.Name = "ShippedQty1"
        Me.ShippedQty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
        Me.ShippedQty1.SummaryGroup = ""
        Me.ShippedQty1.Text = "decShpQty"
        Me.ShippedQty1.Top = 0.0!
        Me.ShippedQty1.Width = 1.0!
        '
        'RemainQty1
        '
        Me.RemainQty1.CanGrow = False
        Me.RemainQty1.DataField = "decRemainQty"
        Me.RemainQty1.DistinctField = ""
        Me.RemainQty1.Height = 0.15!
        Me.RemainQty1.Left = 6.667!
        Me.RemainQty1.Name = "RemainQty1"
        Me.RemainQty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" & _
    "ode: nowrap"
        Me.RemainQty1.SummaryGroup = ""
        Me.RemainQty1.Text = "decRemainQty"
        Me.RemainQty1.Top = 0.0!
        Me.RemainQty1.Width = 1.0!
        '
        'InvOrdNumber1
        '
        Me.InvOrdNumber1.DataField = "strDocID"
        Me.InvOrdNumber1.DistinctField = ""
        Me.InvOrdNumber1.Height = 0.15!
        Me.InvOrdNumber1.Left = 0.283!
        Me.InvOrdNumber1.Name = "InvOrdNumber1"
        Me.InvOrdNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.InvOrdNumber1.SummaryGroup = ""
        Me.InvOrdNumber1.Text = "strDocID"
        Me.InvOrdNumber1.Top = 0.0!
        Me.InvOrdNumber1.Width = 1.126!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ShipmentSummarySR})
        Me.Section4.Height = 0.1916667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Label3})
        Me.Section2.Height = 0.782!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.25!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 4.928!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Shipment Detailed Report by Customer - "" + param:StartDate + "" to "" + par" & _
    "am:FinishDate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.083!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Shipment Detailed Report by Customer - [StartDate] to [FinishDate]"
        Me.Text15.Top = 0.333!
        Me.Text15.Width = 7.662!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 5.194!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.551!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.5!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.6!
        Me.Label1.Width = 1.65!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 3.25!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.6!
        Me.Label2.Width = 2.214!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.572!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Shipped Qty"
        Me.Label4.Top = 0.6!
        Me.Label4.Width = 1.0!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 6.667!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Remain Qty"
        Me.Label5.Top = 0.6!
        Me.Label5.Width = 1.0!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.283!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = ""
        Me.Label3.Text = "Document"
        Me.Label3.Top = 0.6!
        Me.Label3.Width = 1.126!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text6, Me.ReportInfo2})
        Me.Section5.Height = 0.2809167!
        Me.Section5.Name = "Section5"
        '
        'Text6
        '
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 3.861!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text6.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text6.Top = 0.083!
        Me.Text6.Width = 3.883666!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 3.659!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "strGroupName"
        Me.GroupHeaderSection1.Height = 0.2533333!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "strGroupName"
        Me.GroupNameName1.Height = 0.1597222!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 7.8pt; font-weight: bold; text-align: left"
        Me.GroupNameName1.Text = "GroupName strGroupName"
        Me.GroupNameName1.Top = 0.04!
        Me.GroupNameName1.Width = 7.584!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.05!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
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
        'DsShipment1
        '
        Me.DsShipment1.DataSetName = "dsShipment"
        Me.DsShipment1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox3, Me.TextBox2, Me.Label7, Me.Label8, Me.TextBox4, Me.DocNumber1, Me.Label9, Me.Label10})
        Me.GroupHeaderSection2.DataField = "strShpDocID"
        Me.GroupHeaderSection2.Height = 0.2!
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.DataField = "dteRequired"
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 6.735!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.TextBox3.Text = "dteRequired"
        Me.TextBox3.Top = 0.0!
        Me.TextBox3.Width = 1.01!
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.DataField = "dteJournalDate"
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 5.011!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.TextBox2.Text = "dteJournalDate"
        Me.TextBox2.Top = 0.0!
        Me.TextBox2.Width = 1.01!
        '
        'Label7
        '
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.387!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left; text-decorati" & _
    "on: underline"
        Me.Label7.Text = "Doc Date:"
        Me.Label7.Top = 0.0!
        Me.Label7.Width = 0.6239999!
        '
        'Label8
        '
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.121!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left; text-decorati" & _
    "on: underline"
        Me.Label8.Text = "Req Date:"
        Me.Label8.Top = 0.0!
        Me.Label8.Width = 0.6140001!
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "strReference"
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 2.722!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.TextBox4.Text = "strReference"
        Me.TextBox4.Top = 0.0!
        Me.TextBox4.Width = 1.565!
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "strShpDocID"
        Me.DocNumber1.DistinctField = ""
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 0.8560001!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.SummaryGroup = ""
        Me.DocNumber1.Text = "strShpDocID"
        Me.DocNumber1.Top = 0.0!
        Me.DocNumber1.Width = 1.126!
        '
        'Label9
        '
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.2239995!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left; text-decorati" & _
    "on: underline"
        Me.Label9.Text = "Shipment:"
        Me.Label9.Top = 2.980232E-08!
        Me.Label9.Width = 0.6320006!
        '
        'Label10
        '
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 2.082!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left; text-decorati" & _
    "on: underline"
        Me.Label10.Text = "Reference:"
        Me.Label10.Top = 0.0!
        Me.Label10.Width = 0.6400001!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.05!
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'ShipmentSummarySR
        '
        Me.ShipmentSummarySR.CloseBorder = False
        Me.ShipmentSummarySR.Height = 0.187!
        Me.ShipmentSummarySR.Left = 0.083!
        Me.ShipmentSummarySR.Name = "ShipmentSummarySR"
        Me.ShipmentSummarySR.Report = Nothing
        Me.ShipmentSummarySR.ReportName = "ShipmentSummarySR"
        Me.ShipmentSummarySR.Top = 0.0!
        Me.ShipmentSummarySR.Width = 7.662!
        '
        'arShipment
        '
        Me.MasterReport = False
        Me.DataMember = "tblShipments"
        Me.DataSource = Me.DsShipment1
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
            "l; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-s" & _
            "ize: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bol" & _
            "d", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippedQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemainQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvOrdNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsShipment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ShippedQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DsShipment1 As NorreLio.PalladiumEnterprise.dsShipment
    Private WithEvents RemainQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents InvOrdNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ShipmentSummarySR As GrapeCity.ActiveReports.SectionReportModel.SubReport

End Class
End Namespace
