Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPersonsSalesSum
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPersonsSalesSum))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BuyQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.UnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.NumTrans1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofTotalCost2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofTotalCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DsCustSalesSummary1 = New NorreLio.PalladiumEnterprise.dsCustSalesSummary()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustSalesSummary1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.PartDesc1, Me.BuyQty1, Me.UnitCost1, Me.TotalCost1, Me.NumTrans1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.15625!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.87475!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 2.083!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0!
        Me.PartDesc1.Width = 2.198!
        '
        'BuyQty1
        '
        Me.BuyQty1.CanGrow = False
        Me.BuyQty1.DataField = "Qty"
        Me.BuyQty1.Height = 0.15!
        Me.BuyQty1.Left = 5.072917!
        Me.BuyQty1.Name = "BuyQty1"
        Me.BuyQty1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-" &
            "mode: nowrap"
        Me.BuyQty1.Text = "Qty"
        Me.BuyQty1.Top = 0!
        Me.BuyQty1.Width = 0.75!
        '
        'UnitCost1
        '
        Me.UnitCost1.CanGrow = False
        Me.UnitCost1.DataField = "UnitCost"
        Me.UnitCost1.Height = 0.15!
        Me.UnitCost1.Left = 5.875!
        Me.UnitCost1.Name = "UnitCost1"
        Me.UnitCost1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
            "de: nowrap"
        Me.UnitCost1.Text = "UnitCost"
        Me.UnitCost1.Top = 0!
        Me.UnitCost1.Width = 0.7916667!
        '
        'TotalCost1
        '
        Me.TotalCost1.CanGrow = False
        Me.TotalCost1.DataField = "TotalCost"
        Me.TotalCost1.Height = 0.15!
        Me.TotalCost1.Left = 6.698!
        Me.TotalCost1.Name = "TotalCost1"
        Me.TotalCost1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
            "de: nowrap"
        Me.TotalCost1.Text = "TotalCost"
        Me.TotalCost1.Top = 0!
        Me.TotalCost1.Width = 0.9690835!
        '
        'NumTrans1
        '
        Me.NumTrans1.CanGrow = False
        Me.NumTrans1.DataField = "NumTrans"
        Me.NumTrans1.Height = 0.15!
        Me.NumTrans1.Left = 4.322917!
        Me.NumTrans1.Name = "NumTrans1"
        Me.NumTrans1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mo" &
            "de: nowrap"
        Me.NumTrans1.Text = "NumTrans"
        Me.NumTrans1.Top = 0!
        Me.NumTrans1.Width = 0.6979167!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.SumofTotalCost2})
        Me.Section4.Height = 0.3354167!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofTotalCost2
        '
        Me.SumofTotalCost2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumofTotalCost2.CanGrow = False
        Me.SumofTotalCost2.DataField = "TotalCost"
        Me.SumofTotalCost2.Height = 0.15!
        Me.SumofTotalCost2.Left = 6.698!
        Me.SumofTotalCost2.Name = "SumofTotalCost2"
        Me.SumofTotalCost2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
            "ode: nowrap"
        Me.SumofTotalCost2.SummaryGroup = "Section1"
        Me.SumofTotalCost2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofTotalCost2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofTotalCost2.Text = "Sum ({tblVendorPurch.TotalCost})"
        Me.SumofTotalCost2.Top = 0.128!
        Me.SumofTotalCost2.Width = 0.9689999!
        '
        'Text1
        '
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text1.Text = "Total Sales:"
        Me.Text1.Top = 0.128!
        Me.Text1.Width = 7.584!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text15, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6})
        Me.Section2.Height = 0.8229166!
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
        Me.CoName1.Width = 7.584!
        '
        'Text15
        '
        Me.Text15.DataField = "=""Sales Persons Sales Summary Report "" + param:StartDate + "" to "" + param:FinishD" &
            "ate"
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 0.083!
        Me.Text15.Name = "Text15"
        Me.Text15.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.Text15.Text = "Sales Persons Sales Summary Report [StartDate] to [FinishDate]"
        Me.Text15.Top = 0.333!
        Me.Text15.Width = 7.584!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.584001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.146!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.623!
        Me.Label1.Width = 1.885!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.083!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.6230001!
        Me.Label2.Width = 2.198!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.323!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "No. Trans"
        Me.Label3.Top = 0.623!
        Me.Label3.Width = 0.6980007!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 5.073!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Qty"
        Me.Label4.Top = 0.6230001!
        Me.Label4.Width = 0.7500002!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.875001!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Avg. Price"
        Me.Label5.Top = 0.623!
        Me.Label5.Width = 0.7919993!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 6.698!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Total Sales"
        Me.Label6.Top = 0.6230001!
        Me.Label6.Width = 0.9690003!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text6})
        Me.Section5.Height = 0.273!
        Me.Section5.Name = "Section5"
        '
        'Text6
        '
        Me.Text6.DataField = "=param:ReportFooter"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08299994!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "color: DimGray; font-size: 8pt; font-style: italic; text-align: right"
        Me.Text6.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso.example)"
        Me.Text6.Top = 0.083!
        Me.Text6.Width = 7.584001!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.07300001!
        Me.ReportInfo2.Width = 7.584001!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameName1})
        Me.GroupHeaderSection1.DataField = "Name"
        Me.GroupHeaderSection1.Height = 0.2!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameName1
        '
        Me.GroupNameName1.CanGrow = False
        Me.GroupNameName1.DataField = "Name"
        Me.GroupNameName1.Height = 0.15!
        Me.GroupNameName1.Left = 0.083!
        Me.GroupNameName1.Name = "GroupNameName1"
        Me.GroupNameName1.Style = "color: Black; font-size: 8pt; text-align: left"
        Me.GroupNameName1.Text = "GroupName Name"
        Me.GroupNameName1.Top = 0.05!
        Me.GroupNameName1.Width = 7.584!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofTotalCost1})
        Me.GroupFooterSection1.Height = 0.2909722!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofTotalCost1
        '
        Me.SumofTotalCost1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotalCost1.CanGrow = False
        Me.SumofTotalCost1.DataField = "TotalCost"
        Me.SumofTotalCost1.Height = 0.15!
        Me.SumofTotalCost1.Left = 6.698!
        Me.SumofTotalCost1.Name = "SumofTotalCost1"
        Me.SumofTotalCost1.Style = "color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-m" &
            "ode: nowrap"
        Me.SumofTotalCost1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofTotalCost1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofTotalCost1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotalCost1.Text = "Sum ({tblVendorPurch.TotalCost}, {tblVendorPurch.Name})"
        Me.SumofTotalCost1.Top = 0.051!
        Me.SumofTotalCost1.Width = 0.9689999!
        '
        'DsCustSalesSummary1
        '
        Me.DsCustSalesSummary1.DataSetName = "dsCustSalesSummary"
        Me.DsCustSalesSummary1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'arPersonsSalesSum
        '
        Me.MasterReport = False
        Me.DataMember = "tblCustSales"
        Me.DataSource = Me.DsCustSalesSummary1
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
        Me.PrintWidth = 7.734027!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color" &
            ": Black; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8p" &
            "t", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Hea" &
            "ding2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTrans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotalCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustSalesSummary1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BuyQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents UnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NumTrans1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofTotalCost2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofTotalCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsCustSalesSummary1 As dsCustSalesSummary
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
End Class
End Namespace
