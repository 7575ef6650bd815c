' Lays out a landscape A4 budget analysis report that prints one detail row per record of the
' tblBudgetAnalysis table, with code, description, budget, spent, committed, available and
' required columns. The page header shows the company name and the date-range title, both taken
' from report parameters, along with page numbers and column labels. A report footer adds grand
' totals under the five money columns. When the report starts, ReportStart picks the number format
' for those totals from the system currency-decimal setting.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arBudgetAnalysis
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' InitializeComponent builds every band, control and parameter and binds the dataset, so each
    ''' field is Nothing until this call returns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds no cleanup of its own and leaves disposal to the base report.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBudgetAnalysis))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Required1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Available1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Budget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Spent1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Committed1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumOfSpent1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfCommitted1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfAvailable1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumOfRequired1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.ProviderName = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.PrintedOn = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportPara = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsBudgetAnalysis1 = New NorreLio.PalladiumEnterprise.dsBudgetAnalysis()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Budget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Committed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfSpent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfCommitted1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfAvailable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumOfRequired1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBudgetAnalysis1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        'Section3
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber1, Me.Description1, Me.Required1, Me.Available1, Me.Budget1, Me.Spent1, Me.Committed1})
        Me.Section3.Height = 0.1709167!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        'PartNumber1
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 0.083!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-sp" & _
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.PartNumber1.Text = "Code"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.042!
        'Description1
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.15!
        Me.Description1.Left = 1.188!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left; white-sp" & _
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0!
        Me.Description1.Width = 2.708!
        'Required1
        Me.Required1.CanGrow = False
        Me.Required1.DataField = "Required"
        Me.Required1.Height = 0.15!
        Me.Required1.Left = 9.96!
        Me.Required1.Name = "Required1"
        Me.Required1.OutputFormat = resources.GetString("Required1.OutputFormat")
        Me.Required1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Required1.Text = "Required"
        Me.Required1.Top = 0!
        Me.Required1.Width = 1.400001!
        'Available1
        Me.Available1.CanGrow = False
        Me.Available1.DataField = "Available"
        Me.Available1.Height = 0.15!
        Me.Available1.Left = 8.461!
        Me.Available1.Name = "Available1"
        Me.Available1.OutputFormat = resources.GetString("Available1.OutputFormat")
        Me.Available1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.Available1.Text = "Available"
        Me.Available1.Top = 0!
        Me.Available1.Width = 1.452!
        'Budget1
        Me.Budget1.DataField = "Budget"
        Me.Budget1.Height = 0.15!
        Me.Budget1.Left = 3.953!
        Me.Budget1.Name = "Budget1"
        Me.Budget1.OutputFormat = resources.GetString("Budget1.OutputFormat")
        Me.Budget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.Budget1.Text = "Budget"
        Me.Budget1.Top = 0!
        Me.Budget1.Width = 1.483!
        'Spent1
        Me.Spent1.DataField = "Spent"
        Me.Spent1.Height = 0.15!
        Me.Spent1.Left = 5.486!
        Me.Spent1.Name = "Spent1"
        Me.Spent1.OutputFormat = resources.GetString("Spent1.OutputFormat")
        Me.Spent1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.Spent1.Text = "Spent"
        Me.Spent1.Top = 0!
        Me.Spent1.Width = 1.4!
        'Committed1
        Me.Committed1.DataField = "Committed"
        Me.Committed1.Height = 0.15!
        Me.Committed1.Left = 6.944!
        Me.Committed1.Name = "Committed1"
        Me.Committed1.OutputFormat = resources.GetString("Committed1.OutputFormat")
        Me.Committed1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: inherit; ddo-wrap-mode: inherit"
        Me.Committed1.Text = "Committed"
        Me.Committed1.Top = 0!
        Me.Committed1.Width = 1.462!
        'Section1
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        'Section4
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumOfSpent1, Me.SumOfCommitted1, Me.SumOfAvailable1, Me.SumOfBudget1, Me.SumOfRequired1})
        Me.Section4.Height = 0.3402778!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        'SumOfSpent1
        Me.SumOfSpent1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumOfSpent1.CanGrow = False
        Me.SumOfSpent1.DataField = "Spent"
        Me.SumOfSpent1.Height = 0.15!
        Me.SumOfSpent1.Left = 5.486!
        Me.SumOfSpent1.Name = "SumOfSpent1"
        Me.SumOfSpent1.OutputFormat = resources.GetString("SumOfSpent1.OutputFormat")
        Me.SumOfSpent1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-sp" & _
    "ace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfSpent1.SummaryGroup = "Section1"
        Me.SumOfSpent1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfSpent1.Text = "Sum ({tblBudgetAnalysis.Spent})"
        Me.SumOfSpent1.Top = 0.083!
        Me.SumOfSpent1.Width = 1.4!
        'SumOfCommitted1
        Me.SumOfCommitted1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumOfCommitted1.CanGrow = False
        Me.SumOfCommitted1.DataField = "Committed"
        Me.SumOfCommitted1.Height = 0.15!
        Me.SumOfCommitted1.Left = 6.944!
        Me.SumOfCommitted1.Name = "SumOfCommitted1"
        Me.SumOfCommitted1.OutputFormat = resources.GetString("SumOfCommitted1.OutputFormat")
        Me.SumOfCommitted1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
    "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfCommitted1.SummaryGroup = "Section1"
        Me.SumOfCommitted1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfCommitted1.Text = "Sum ({tblBudgetAnalysis.Committed})"
        Me.SumOfCommitted1.Top = 0.083!
        Me.SumOfCommitted1.Width = 1.461999!
        'SumOfAvailable1
        Me.SumOfAvailable1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumOfAvailable1.CanGrow = False
        Me.SumOfAvailable1.DataField = "Available"
        Me.SumOfAvailable1.Height = 0.15!
        Me.SumOfAvailable1.Left = 8.461!
        Me.SumOfAvailable1.Name = "SumOfAvailable1"
        Me.SumOfAvailable1.OutputFormat = resources.GetString("SumOfAvailable1.OutputFormat")
        Me.SumOfAvailable1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfAvailable1.SummaryGroup = "Section1"
        Me.SumOfAvailable1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfAvailable1.Text = "Sum ({tblBudgetAnalysis.Available})"
        Me.SumOfAvailable1.Top = 0.083!
        Me.SumOfAvailable1.Width = 1.452!
        'SumOfBudget1
        Me.SumOfBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumOfBudget1.CanGrow = False
        Me.SumOfBudget1.DataField = "Budget"
        Me.SumOfBudget1.Height = 0.15!
        Me.SumOfBudget1.Left = 3.953!
        Me.SumOfBudget1.Name = "SumOfBudget1"
        Me.SumOfBudget1.OutputFormat = resources.GetString("SumOfBudget1.OutputFormat")
        Me.SumOfBudget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfBudget1.SummaryGroup = "Section1"
        Me.SumOfBudget1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfBudget1.Text = "Sum ({tblBudgetAnalysis.Budget})"
        Me.SumOfBudget1.Top = 0.083!
        Me.SumOfBudget1.Width = 1.483!
        'SumOfRequired1
        Me.SumOfRequired1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.SumOfRequired1.CanGrow = False
        Me.SumOfRequired1.DataField = "Required"
        Me.SumOfRequired1.Height = 0.15!
        Me.SumOfRequired1.Left = 9.96!
        Me.SumOfRequired1.Name = "SumOfRequired1"
        Me.SumOfRequired1.OutputFormat = resources.GetString("SumOfRequired1.OutputFormat")
        Me.SumOfRequired1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
    "space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumOfRequired1.SummaryGroup = "Section1"
        Me.SumOfRequired1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumOfRequired1.Text = "Sum ({tblBudgetAnalysis.Required})"
        Me.SumOfRequired1.Top = 0.083!
        Me.SumOfRequired1.Width = 1.4!
        'Section2
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text10, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label7, Me.Label8, Me.Label9})
        Me.Section2.Height = 0.8437497!
        Me.Section2.Name = "Section2"
        'CoName1
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.083!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-a" & _
    "lign: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 11.277!
        'Text10
        Me.Text10.DataField = "= ""Budget Analysis "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.1666667!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0.08333334!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text10.Text = "Budget Analysis " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " " & _
    "to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text10.Top = 0.3333333!
        Me.Text10.Width = 11.27667!
        'ReportInfo1
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.102!
        Me.ReportInfo1.Width = 11.277!
        'Label1
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label1.Text = "Code"
        Me.Label1.Top = 0.59!
        Me.Label1.Width = 1.042!
        'Label2
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.188!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.25pt; text-align: left; ddo-char-set: 0"
        Me.Label2.Text = "Description"
        Me.Label2.Top = 0.59!
        Me.Label2.Width = 2.708!
        'Label3
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 8.461!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label3.Text = "Available"
        Me.Label3.Top = 0.59!
        Me.Label3.Width = 1.452!
        'Label4
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 9.96!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label4.Text = "Required"
        Me.Label4.Top = 0.59!
        Me.Label4.Width = 1.4!
        'Label7
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 3.953!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label7.Text = "Budget"
        Me.Label7.Top = 0.59!
        Me.Label7.Width = 1.483!
        'Label8
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.486!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label8.Text = "Spent"
        Me.Label8.Top = 0.59!
        Me.Label8.Width = 1.4!
        'Label9
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 6.944!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.Label9.Text = "Committed"
        Me.Label9.Top = 0.59!
        Me.Label9.Width = 1.462!
        'Section5
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ProviderName, Me.PrintedOn})
        Me.Section5.Height = 0.3125!
        Me.Section5.Name = "Section5"
        'ProviderName
        Me.ProviderName.Height = 0.1534722!
        Me.ProviderName.HyperLink = Nothing
        Me.ProviderName.Left = 0.08300018!
        Me.ProviderName.Name = "ProviderName"
        Me.ProviderName.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
    "-align: right"
        Me.ProviderName.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.ProviderName.Top = 0.159!
        Me.ProviderName.Width = 11.27733!
        'PrintedOn
        Me.PrintedOn.FormatString = "Printed On : {RunDateTime:}"
        Me.PrintedOn.Height = 0.2!
        Me.PrintedOn.Left = 0.083!
        Me.PrintedOn.Name = "PrintedOn"
        Me.PrintedOn.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.PrintedOn.Top = 0.112!
        Me.PrintedOn.Width = 11.277!
        'CoName
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        'ReportPara
        Me.ReportPara.DefaultValue = ""
        Me.ReportPara.Key = "ReportPara"
        Me.ReportPara.Prompt = Nothing
        Me.ReportPara.PromptUser = False
        Me.ReportPara.QueryCreated = False
        Me.ReportPara.Tag = Nothing
        Me.ReportPara.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        'ReportFooter
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        'StartDate
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        'FinishDate
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[Date]
        'DsBudgetAnalysis1
        Me.DsBudgetAnalysis1.DataSetName = "dsBudgetAnalysis"
        Me.DsBudgetAnalysis1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'arBudgetAnalysis
        Me.MasterReport = False
        Me.DataMember = "tblBudgetAnalysis"
        Me.DataSource = Me.DsBudgetAnalysis1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportPara, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 11.36033!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-si" & _
            "ze: 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 186", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Required1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Available1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Budget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Committed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfSpent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfCommitted1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfAvailable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumOfRequired1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBudgetAnalysis1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail band holding the seven row fields; KeepTogether stops a row from splitting across
    ''' pages.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Required1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Report header is hidden, but its name "Section1" is the SummaryGroup that all five grand
    ''' totals refer to.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    ''' <summary>
    ''' Report footer with the grand totals. It is added to Sections after the page footer and still
    ''' prints once, after the last detail row.
    ''' </summary>
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' Each SumOf box uses the same Left and Width as its detail column and header label, so totals
    ''' line up under their columns. Moving one of the three means moving the other two.
    ''' </summary>
    Private WithEvents SumOfSpent1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfCommitted1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfAvailable1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' A Label whose DataField expression builds the title from the StartDate and FinishDate
    ''' parameters.
    ''' </summary>
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents ProviderName As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The page header shows this value through param:CoName.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' Prints "Page N of M", so the page count must be known when each page header is drawn.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents PrintedOn As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' StartDate and FinishDate are joined into the header title as "Budget Analysis &lt;start&gt;
    ''' to &lt;finish&gt;".
    ''' </summary>
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Available1 and Required1 have CanGrow off and no wrapping, so an over-wide value is cut off
    ''' instead of making the row taller.
    ''' </summary>
    Private WithEvents Available1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Budget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Spent1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Committed1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumOfRequired1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The report reads rows from the tblBudgetAnalysis table of this dataset and prints one detail
    ''' band per row; the grand totals in the report footer sum the same columns.
    ''' </summary>
    Friend WithEvents DsBudgetAnalysis1 As dsBudgetAnalysis

    ''' <summary>
    ''' Runs after InitializeComponent, so these formats replace the resource formats of the five
    ''' grand totals only; the detail rows keep their resource formats.
    ''' </summary>
    Private Sub arBudgetAnalysis_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only a value of exactly 2 gives decimals; any other setting, including 0 or 3, falls to
        ' the whole-number format.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            ' For example, a total of 1234.56 prints as "1,234.56" here and as "1,235" in the
            ' branch below.
            SumOfBudget1.OutputFormat = "#,##0.00"
            ' All five totals get the same format, so the footer columns stay consistent with each
            ' other.
            SumOfSpent1.OutputFormat = "#,##0.00"
            SumOfCommitted1.OutputFormat = "#,##0.00"
            SumOfAvailable1.OutputFormat = "#,##0.00"
            SumOfRequired1.OutputFormat = "#,##0.00"
        Else
            ' Whole-number format, which rounds each total to a unit.
            SumOfBudget1.OutputFormat = "#,##0"
            SumOfSpent1.OutputFormat = "#,##0"
            SumOfCommitted1.OutputFormat = "#,##0"
            SumOfAvailable1.OutputFormat = "#,##0"
            SumOfRequired1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
