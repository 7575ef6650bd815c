Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arIncomeGP
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'Required by the ActiveReports Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arIncomeGP))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Desc = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTypeDescTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsBalSheet1 = New NorreLio.PalladiumEnterprise.dsBalSheet()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DisplayAccCode = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.TotalRevenue = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalExpense = New GrapeCity.ActiveReports.Data.Field()
        Me.TotalCostOfSales = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GrossProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBalSheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Desc})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.DistinctField = ""
        Me.Balance1.Height = 0.153!
        Me.Balance1.Left = 4.583!
        Me.Balance1.MultiLine = False
        Me.Balance1.Name = "Balance1"
        Me.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat")
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.ShrinkToFit = True
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Balance1.SummaryGroup = ""
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = -0.03149606!
        Me.Balance1.Width = 1.82004!
        '
        'Desc
        '
        Me.Desc.CanGrow = False
        Me.Desc.Height = 0.1534722!
        Me.Desc.Left = 0.9166667!
        Me.Desc.Name = "Desc"
        Me.Desc.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Desc.Text = "Desc"
        Me.Desc.Top = -0.03149606!
        Me.Desc.Width = 3.666667!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.NetIncome1, Me.Margin1})
        Me.Section4.Height = 0.298611!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.184567!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.167!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text1.Text = "GROSS PROFIT"
        Me.Text1.Top = 0.07283465!
        Me.Text1.Width = 7.5!
        '
        'NetIncome1
        '
        Me.NetIncome1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetIncome1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.NetIncome1.CanGrow = False
        Me.NetIncome1.DataField = "Balance"
        Me.NetIncome1.Height = 0.184567!
        Me.NetIncome1.Left = 4.583!
        Me.NetIncome1.Name = "NetIncome1"
        Me.NetIncome1.OutputFormat = resources.GetString("NetIncome1.OutputFormat")
        Me.NetIncome1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncome1.ShrinkToFit = True
        Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.NetIncome1.Text = "'= [@NetIncome]"
        Me.NetIncome1.Top = 0.07283465!
        Me.NetIncome1.Width = 1.82!
        '
        'Margin1
        '
        Me.Margin1.Height = 0.184567!
        Me.Margin1.HyperLink = Nothing
        Me.Margin1.Left = 6.403!
        Me.Margin1.Name = "Margin1"
        Me.Margin1.Padding = New GrapeCity.ActiveReports.PaddingEx(2, 0, 0, 0)
        Me.Margin1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" &
    "ign: left"
        Me.Margin1.Text = "Margin: "
        Me.Margin1.Top = 0.07283465!
        Me.Margin1.Width = 1.264!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1})
        Me.Section2.Height = 0.7923611!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.DistinctField = ""
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.1666667!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.SummaryGroup = ""
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.500334!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Gross Profit Income Statement "" + param:StartDate + "" to "" + param:FinishDate" &
    " + "" "" + param:Currency"
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.1666667!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Gross Profit Income Statement [StartDate] to [FinishDate] [Currency]"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 7.500334!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.1669998!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.5!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.167!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" &
    "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" &
    "ap"
        Me.Text14.Text = "Powered by Contoso Systems Inc.® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.499667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.167!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 7.5!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.DataField = "GroupSeq"
        Me.GroupHeaderSection2.Height = 0.1534722!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        Me.GroupHeaderSection2.Visible = False
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2362205!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupTypeDesc1
        '
        Me.GroupTypeDesc1.CanGrow = False
        Me.GroupTypeDesc1.DataField = "Type"
        Me.GroupTypeDesc1.Height = 0.1597222!
        Me.GroupTypeDesc1.Left = 0.167!
        Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
        Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupTypeDesc1.Text = "GroupTypeDesc"
        Me.GroupTypeDesc1.Top = 0.083!
        Me.GroupTypeDesc1.Width = 7.5!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDescTotal1, Me.Grouptotal1})
        Me.GroupFooterSection1.Height = 0.2618056!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.1850315!
        Me.Grouptotal1.Left = 4.583!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.OutputFormat = resources.GetString("Grouptotal1.OutputFormat")
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.ShrinkToFit = True
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" &
    "pace: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.05196851!
        Me.Grouptotal1.Width = 1.82!
        '
        'GroupTypeDescTotal1
        '
        Me.GroupTypeDescTotal1.CanGrow = False
        Me.GroupTypeDescTotal1.Height = 0.184837!
        Me.GroupTypeDescTotal1.Left = 0.1666667!
        Me.GroupTypeDescTotal1.Name = "GroupTypeDescTotal1"
        Me.GroupTypeDescTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.GroupTypeDescTotal1.Text = "GroupTypeDescTotal"
        Me.GroupTypeDescTotal1.Top = 0.05196851!
        Me.GroupTypeDescTotal1.Width = 7.500334!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection3.DataField = "intAccClass"
        Me.GroupHeaderSection3.Height = 0.2368056!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.5!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.07874016!
        Me.AccountClass1.Width = 7.167!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.1527778!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
        '
        'DsBalSheet1
        '
        Me.DsBalSheet1.DataSetName = "dsBalSheet"
        Me.DsBalSheet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'DisplayAccCode
        '
        Me.DisplayAccCode.DefaultValue = ""
        Me.DisplayAccCode.Key = "DisplayAccCode"
        Me.DisplayAccCode.Prompt = Nothing
        Me.DisplayAccCode.PromptUser = False
        Me.DisplayAccCode.QueryCreated = False
        Me.DisplayAccCode.Tag = Nothing
        Me.DisplayAccCode.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'TotalRevenue
        '
        Me.TotalRevenue.DefaultValue = Nothing
        Me.TotalRevenue.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalRevenue.Formula = Nothing
        Me.TotalRevenue.Name = "TotalRevenue"
        Me.TotalRevenue.Tag = Nothing
        '
        'TotalExpense
        '
        Me.TotalExpense.DefaultValue = Nothing
        Me.TotalExpense.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalExpense.Formula = Nothing
        Me.TotalExpense.Name = "TotalExpense"
        Me.TotalExpense.Tag = Nothing
        '
        'TotalCostOfSales
        '
        Me.TotalCostOfSales.DefaultValue = Nothing
        Me.TotalCostOfSales.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.None
        Me.TotalCostOfSales.Formula = Nothing
        Me.TotalCostOfSales.Name = "TotalCostOfSales"
        Me.TotalCostOfSales.Tag = Nothing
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
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GrossProfit
        '
        Me.GrossProfit.DefaultValue = ""
        Me.GrossProfit.Key = "GrossProfit"
        Me.GrossProfit.Prompt = Nothing
        Me.GrossProfit.PromptUser = False
        Me.GrossProfit.QueryCreated = False
        Me.GrossProfit.Tag = Nothing
        Me.GrossProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arIncomeGP
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.TotalRevenue)
        Me.CalculatedFields.Add(Me.TotalExpense)
        Me.CalculatedFields.Add(Me.TotalCostOfSales)
        Me.DataMember = "tblBalSheet"
        Me.DataSource = Me.DsBalSheet1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DisplayAccCode, Me.DecimalPlaces, Me.Footer, Me.Currency, Me.GrossProfit})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection3)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; col" &
            "or: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Desc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDescTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBalSheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Desc As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTypeDescTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsBalSheet1 As dsBalSheet
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DisplayAccCode As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents TotalRevenue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field1 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalExpense As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents Field2 As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents TotalCostOfSales As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GrossProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
