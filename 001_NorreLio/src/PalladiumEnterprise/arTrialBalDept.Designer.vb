Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class arTrialBalDept
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arTrialBalDept))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.AcctNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Debits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Credits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4_ReportFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.TotalDebits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalCredits1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameDept1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsTrialBalDept1 = New NorreLio.PalladiumEnterprise.dsTrialBalDept()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Title = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Department = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ProfitAfterTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalDebits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCredits1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTrialBalDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AcctNumber1, Me.Debits1, Me.Credits1, Me.Description1})
        Me.Section3.Height = 0.1397638!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'AcctNumber1
        '
        Me.AcctNumber1.CanGrow = False
        Me.AcctNumber1.DataField = "AcctNumber"
        Me.AcctNumber1.Height = 0.1598425!
        Me.AcctNumber1.Left = 0.292!
        Me.AcctNumber1.Name = "AcctNumber1"
        Me.AcctNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.AcctNumber1.Text = "AcctNumber"
        Me.AcctNumber1.Top = 0.0!
        Me.AcctNumber1.Width = 1.667!
        '
        'Debits1
        '
        Me.Debits1.DataField = "Debits"
        Me.Debits1.Height = 0.1598425!
        Me.Debits1.Left = 4.583!
        Me.Debits1.MultiLine = False
        Me.Debits1.Name = "Debits1"
        Me.Debits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Debits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
            "-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Debits1.Text = "Debits"
        Me.Debits1.Top = 0.0!
        Me.Debits1.Width = 1.5!
        '
        'Credits1
        '
        Me.Credits1.DataField = "Credits"
        Me.Credits1.Height = 0.1598425!
        Me.Credits1.Left = 6.219!
        Me.Credits1.Name = "Credits1"
        Me.Credits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Credits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Credits1.Text = "Credits"
        Me.Credits1.Top = 0.0!
        Me.Credits1.Width = 1.5!
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1598425!
        Me.Description1.Left = 2.052!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.0!
        Me.Description1.Width = 2.416!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4_ReportFooterSection1
        '
        Me.Section4_ReportFooterSection1.Height = 0.0!
        Me.Section4_ReportFooterSection1.KeepTogether = True
        Me.Section4_ReportFooterSection1.Name = "Section4_ReportFooterSection1"
        '
        'TotalDebits1
        '
        Me.TotalDebits1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TotalDebits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalDebits1.CanGrow = False
        Me.TotalDebits1.DataField = "Debits"
        Me.TotalDebits1.Height = 0.1875328!
        Me.TotalDebits1.Left = 4.583!
        Me.TotalDebits1.Name = "TotalDebits1"
        Me.TotalDebits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TotalDebits1.ShrinkToFit = True
        Me.TotalDebits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TotalDebits1.SummaryGroup = "GroupHeaderSection1"
        Me.TotalDebits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.TotalDebits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalDebits1.Text = "{#TotalDebits}"
        Me.TotalDebits1.Top = 0.0!
        Me.TotalDebits1.Width = 1.5!
        '
        'TotalCredits1
        '
        Me.TotalCredits1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.TotalCredits1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.TotalCredits1.CanGrow = False
        Me.TotalCredits1.DataField = "Credits"
        Me.TotalCredits1.Height = 0.1875328!
        Me.TotalCredits1.Left = 6.219!
        Me.TotalCredits1.Name = "TotalCredits1"
        Me.TotalCredits1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TotalCredits1.ShrinkToFit = True
        Me.TotalCredits1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.TotalCredits1.SummaryGroup = "GroupHeaderSection1"
        Me.TotalCredits1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.TotalCredits1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.TotalCredits1.Text = "{#TotalCredits}"
        Me.TotalCredits1.Top = 0.0!
        Me.TotalCredits1.Width = 1.499667!
        '
        'Text5
        '
        Me.Text5.DataField = "=param:ProfitAfterTax"
        Me.Text5.Height = 0.1666667!
        Me.Text5.HyperLink = Nothing
        Me.Text5.Left = 4.583!
        Me.Text5.Name = "Text5"
        Me.Text5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text5.ShrinkToFit = True
        Me.Text5.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.Text5.Text = "PROFIT AFTER TAX"
        Me.Text5.Top = 0.299!
        Me.Text5.Width = 1.5!
        '
        'NetIncome1
        '
        Me.NetIncome1.CanGrow = False
        Me.NetIncome1.DataField = "'= [@NetIncome]"
        Me.NetIncome1.Height = 0.1666667!
        Me.NetIncome1.Left = 6.219!
        Me.NetIncome1.Name = "NetIncome1"
        Me.NetIncome1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncome1.ShrinkToFit = True
        Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.NetIncome1.Text = "'= [@NetIncome]"
        Me.NetIncome1.Top = 0.299!
        Me.NetIncome1.Width = 1.5!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.ReportInfo1, Me.Label1, Me.Label2})
        Me.Section2.Height = 0.7708334!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496666!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.636!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Departmental Trial Balance "" + param:Title + "" "" + param:Currency"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Departmental Trial Balance"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 7.635667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.083!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 7.636!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1562993!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.583!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label1.Text = "Debits"
        Me.Label1.Top = 0.55!
        Me.Label1.Width = 1.5!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1562993!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 6.219!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label2.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: no" & _
            "wrap"
        Me.Label2.Text = "Credits"
        Me.Label2.Top = 0.55!
        Me.Label2.Width = 1.5!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3305556!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-" & _
            "align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap" & _
            ""
        Me.Text14.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.636!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.636!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameDept1})
        Me.GroupHeaderSection1.DataField = "Dept"
        Me.GroupHeaderSection1.Height = 0.2118056!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameDept1
        '
        Me.GroupNameDept1.CanGrow = False
        Me.GroupNameDept1.DataField = "DeptDesc"
        Me.GroupNameDept1.Height = 0.1534722!
        Me.GroupNameDept1.Left = 0.083!
        Me.GroupNameDept1.Name = "GroupNameDept1"
        Me.GroupNameDept1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupNameDept1.Text = "GroupName Dept"
        Me.GroupNameDept1.Top = 0.0!
        Me.GroupNameDept1.Width = 7.636!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TotalDebits1, Me.TotalCredits1, Me.Text5, Me.NetIncome1})
        Me.GroupFooterSection1.Height = 0.5554167!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
        Me.GroupHeaderSection2.DataField = "Type"
        Me.GroupHeaderSection2.Height = 0.2118056!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1534722!
        Me.GroupNameType1.Left = 0.167!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-al" & _
            "ign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0.0!
        Me.GroupNameType1.Width = 7.552001!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.07!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'DsTrialBalDept1
        '
        Me.DsTrialBalDept1.DataSetName = "dsTrialBalDept"
        Me.DsTrialBalDept1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Title
        '
        Me.Title.DefaultValue = ""
        Me.Title.Key = "Title"
        Me.Title.Prompt = Nothing
        Me.Title.PromptUser = False
        Me.Title.QueryCreated = False
        Me.Title.Tag = Nothing
        Me.Title.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Department
        '
        Me.Department.DefaultValue = ""
        Me.Department.Key = "Department"
        Me.Department.Prompt = Nothing
        Me.Department.PromptUser = False
        Me.Department.QueryCreated = False
        Me.Department.Tag = Nothing
        Me.Department.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'ProfitAfterTax
        '
        Me.ProfitAfterTax.DefaultValue = ""
        Me.ProfitAfterTax.Key = "ProfitAfterTax"
        Me.ProfitAfterTax.Prompt = Nothing
        Me.ProfitAfterTax.PromptUser = False
        Me.ProfitAfterTax.QueryCreated = False
        Me.ProfitAfterTax.Tag = Nothing
        Me.ProfitAfterTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arTrialBalDept
        '
        Me.MasterReport = False
        Me.DataMember = "tblTrialBal"
        Me.DataSource = Me.DsTrialBalDept1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Title, Me.Department, Me.DecimalPlaces, Me.Footer, Me.Currency, Me.ProfitAfterTax})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4_ReportFooterSection1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.AcctNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Debits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Credits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalDebits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCredits1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTrialBalDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents AcctNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Debits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Credits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4_ReportFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents TotalDebits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalCredits1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameDept1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsTrialBalDept1 As NorreLio.PalladiumEnterprise.dsTrialBalDept
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Title As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Department As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitAfterTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
