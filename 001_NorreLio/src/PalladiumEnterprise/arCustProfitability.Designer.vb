Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arCustProfitability
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arCustProfitability))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.CustNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CustName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Revenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Expense1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LastReceivedCost = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.SumofRevenue1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofExpense1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofGP1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalMargin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsCustProfitability1 = New NorreLio.PalladiumEnterprise.dsCustProfitability()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.PLCustName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Margin1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        CType(Me.CustNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Expense1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LastReceivedCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofExpense1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsCustProfitability1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CustNumber1, Me.CustName1, Me.Revenue1, Me.Expense1, Me.GP1, Me.Margin1, Me.LastReceivedCost})
        Me.Section3.Height = 0.1686667!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'CustNumber1
        '
        Me.CustNumber1.DataField = "CustNumber"
        Me.CustNumber1.Height = 0.15!
        Me.CustNumber1.Left = 0.08400001!
        Me.CustNumber1.Name = "CustNumber1"
        Me.CustNumber1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.CustNumber1.Text = "CustNumber"
        Me.CustNumber1.Top = 0.0!
        Me.CustNumber1.Width = 0.7706667!
        '
        'CustName1
        '
        Me.CustName1.DataField = "CustName"
        Me.CustName1.Height = 0.15!
        Me.CustName1.Left = 0.897!
        Me.CustName1.Name = "CustName1"
        Me.CustName1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.CustName1.Text = "CustName"
        Me.CustName1.Top = 0.0!
        Me.CustName1.Width = 1.949!
        '
        'Revenue1
        '
        Me.Revenue1.CanGrow = False
        Me.Revenue1.DataField = "Revenue"
        Me.Revenue1.Height = 0.15!
        Me.Revenue1.Left = 2.893!
        Me.Revenue1.Name = "Revenue1"
        Me.Revenue1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Revenue1.Text = "Revenue"
        Me.Revenue1.Top = 0.0!
        Me.Revenue1.Width = 0.9579998!
        '
        'Expense1
        '
        Me.Expense1.CanGrow = False
        Me.Expense1.DataField = "Expense"
        Me.Expense1.Height = 0.15!
        Me.Expense1.Left = 3.901!
        Me.Expense1.Name = "Expense1"
        Me.Expense1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Expense1.Text = "Expense"
        Me.Expense1.Top = 0.0!
        Me.Expense1.Width = 1.021665!
        '
        'GP1
        '
        Me.GP1.CanGrow = False
        Me.GP1.DataField = "GP"
        Me.GP1.Height = 0.15!
        Me.GP1.Left = 4.967!
        Me.GP1.Name = "GP1"
        Me.GP1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.GP1.Text = "GP"
        Me.GP1.Top = 0.0!
        Me.GP1.Width = 1.011!
        '
        'LastReceivedCost
        '
        If mSystemVariables.PL_oCurrentUser.InvShowItemCost Then
            Me.LastReceivedCost.DataField = "LastReceivedCost"
            Me.LastReceivedCost.Height = 0.15!
            Me.LastReceivedCost.Left = 6.025!
            Me.LastReceivedCost.Name = "LastReceivedCost"
            Me.LastReceivedCost.OutputFormat = resources.GetString("LastReceivedCost.OutputFormat")
            Me.LastReceivedCost.Style = "background-color: White; font-size: 7.75pt; text-align: right"
            Me.LastReceivedCost.Text = "LastReceivedCost1"
            Me.LastReceivedCost.Top = 0.0!
            Me.LastReceivedCost.Width = 0.8850002!
            Me.LastReceivedCost.Visible = True
            Me.TotalMargin1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
            Me.TotalMargin1.CanGrow = False
            Me.TotalMargin1.DataField = "'= [@TotalMargin]"
            Me.TotalMargin1.Height = 0.15!
            Me.TotalMargin1.Left = 6.959!
            Me.TotalMargin1.Name = "TotalMargin1"
            Me.TotalMargin1.OutputFormat = resources.GetString("TotalMargin1.OutputFormat")
            Me.TotalMargin1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
            Me.TotalMargin1.Text = "'= [@TotalMargin]"
            Me.TotalMargin1.Top = 0.102!
            Me.TotalMargin1.Width = 0.7910004!
            Me.Margin1.CanGrow = False
            Me.Margin1.DataField = "=Margin"
            Me.Margin1.Height = 0.15!
            Me.Margin1.Left = 6.959001!
            Me.Margin1.Name = "Margin1"
            Me.Margin1.OutputFormat = resources.GetString("Margin1.OutputFormat")
            Me.Margin1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Margin1.Text = "Margin"
            Me.Margin1.Top = 0.0!
            Me.Margin1.Width = 0.7909994!
        Else
            Me.LastReceivedCost.Visible = False
            Me.LastReceivedCost.Width = 0.0!
            Me.LastReceivedCost.Height = 0.0!
            Me.LastReceivedCost.Left = 0.0!
            Me.LastReceivedCost.Text = ""
            Me.TotalMargin1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
            Me.TotalMargin1.CanGrow = False
            Me.TotalMargin1.DataField = "'= [@TotalMargin]"
            Me.TotalMargin1.Height = 0.15!
            Me.TotalMargin1.Left = 6.025!
            Me.TotalMargin1.Name = "TotalMargin1"
            Me.TotalMargin1.OutputFormat = resources.GetString("TotalMargin1.OutputFormat")
            Me.TotalMargin1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
            Me.TotalMargin1.Text = "'= [@TotalMargin]"
            Me.TotalMargin1.Top = 0.102!
            Me.TotalMargin1.Width = 0.7910004!
            Me.Margin1.CanGrow = False
            Me.Margin1.DataField = "=Margin"
            Me.Margin1.Height = 0.15!
            Me.Margin1.Left = 6.025!
            Me.Margin1.Name = "Margin1"
            Me.Margin1.OutputFormat = resources.GetString("Margin1.OutputFormat")
            Me.Margin1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Margin1.Text = "Margin"
            Me.Margin1.Top = 0.0!
            Me.Margin1.Width = 0.7909994!
        End If
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofRevenue1, Me.SumofExpense1, Me.SumofGP1, Me.TotalMargin1})
        Me.Section4.Height = 0.3506944!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'SumofRevenue1
        '
        Me.SumofRevenue1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofRevenue1.CanGrow = False
        Me.SumofRevenue1.DataField = "Revenue"
        Me.SumofRevenue1.Height = 0.15!
        Me.SumofRevenue1.Left = 2.893!
        Me.SumofRevenue1.Name = "SumofRevenue1"
        Me.SumofRevenue1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofRevenue1.SummaryGroup = "Section1"
        Me.SumofRevenue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofRevenue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofRevenue1.Text = "Sum ({tblProfitability.Revenue})"
        Me.SumofRevenue1.Top = 0.102!
        Me.SumofRevenue1.Width = 0.9580001!
        '
        'SumofExpense1
        '
        Me.SumofExpense1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofExpense1.CanGrow = False
        Me.SumofExpense1.DataField = "Expense"
        Me.SumofExpense1.Height = 0.15!
        Me.SumofExpense1.Left = 3.901!
        Me.SumofExpense1.Name = "SumofExpense1"
        Me.SumofExpense1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofExpense1.SummaryGroup = "Section1"
        Me.SumofExpense1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofExpense1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofExpense1.Text = "Sum ({tblProfitability.Expense})"
        Me.SumofExpense1.Top = 0.102!
        Me.SumofExpense1.Width = 1.022!
        '
        'SumofGP1
        '
        Me.SumofGP1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofGP1.CanGrow = False
        Me.SumofGP1.DataField = "GP"
        Me.SumofGP1.Height = 0.15!
        Me.SumofGP1.Left = 4.967!
        Me.SumofGP1.Name = "SumofGP1"
        Me.SumofGP1.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: right; wh" &
    "ite-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofGP1.SummaryGroup = "Section1"
        Me.SumofGP1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.SumofGP1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofGP1.Text = "Sum ({tblProfitability.GP})"
        Me.SumofGP1.Top = 0.102!
        Me.SumofGP1.Width = 1.011!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text8, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label8})
        Me.Section2.Height = 0.77075!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.08400001!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.083!
        Me.CoName1.Width = 7.666!
        '
        'Text8
        '
        Me.Text8.DataField = "=param:PLCustName + "" Profitability "" + param:StartDate + "" to "" + param:FinishD" &
    "ate"
        Me.Text8.Height = 0.1666667!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 0.083!
        Me.Text8.Name = "Text8"
        Me.Text8.Style = "background-color: White; color: Black; font-size: 7.75pt; text-align: left"
        Me.Text8.Text = "[CustName] Profitability [StartDate] to [FinishDate]"
        Me.Text8.Top = 0.302!
        Me.Text8.Width = 7.667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 8.300018E-02!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 7.75pt; text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 7.667!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.083!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 7.75pt"
        Me.Label1.Text = "Number"
        Me.Label1.Top = 0.6020001!
        Me.Label1.Width = 0.7706667!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.897!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 7.75pt"
        Me.Label2.Text = "Name"
        Me.Label2.Top = 0.6020001!
        Me.Label2.Width = 1.949!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.893!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Revenue"
        Me.Label3.Top = 0.6!
        Me.Label3.Width = 0.9579999!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.901!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "COS"
        Me.Label4.Top = 0.6020001!
        Me.Label4.Width = 1.022!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.967!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "GP"
        Me.Label5.Top = 0.6020001!
        Me.Label5.Width = 1.011!
        '
        'Label8
        '
        If mSystemVariables.PL_oCurrentUser.InvShowItemCost Then
            Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label8.Height = 0.15!
            Me.Label8.HyperLink = Nothing
            Me.Label8.Left = 6.025!
            Me.Label8.Name = "Label8"
            Me.Label8.Style = "font-size: 7.75pt; text-align: right"
            Me.Label8.Text = "Last Rec Cost"
            Me.Label8.Top = 0.6020001!
            Me.Label8.Width = 0.8849998!
            Me.Label8.Visible = True
            Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label6.Height = 0.15!
            Me.Label6.HyperLink = Nothing
            Me.Label6.Left = 6.959!
            Me.Label6.Name = "Label6"
            Me.Label6.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label6.Text = "Margin"
            Me.Label6.Top = 0.6020001!
            Me.Label6.Width = 0.7910004!
        Else
            Me.Label8.Visible = False
            Me.Label8.Width = 0.0!
            Me.Label8.Height = 0.0!
            Me.Label8.Left = 0.0!
            Me.Label8.Text = ""
            Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Me.Label6.Height = 0.15!
            Me.Label6.HyperLink = Nothing
            Me.Label6.Left = 6.025!
            Me.Label6.Name = "Label6"
            Me.Label6.Style = "font-size: 7.75pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
            Me.Label6.Text = "Margin"
            Me.Label6.Top = 0.6020001!
            Me.Label6.Width = 0.7910004!
        End If
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3020833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08400011!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Northwind Solutions® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.083!
        Me.Text14.Width = 7.666333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 8.400001E-02!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 7.75pt"
        Me.ReportInfo2.Top = 0.051!
        Me.ReportInfo2.Width = 7.666!
        '
        'DsCustProfitability1
        '
        Me.DsCustProfitability1.DataSetName = "dsCustProfitability"
        Me.DsCustProfitability1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'PLCustName
        '
        Me.PLCustName.DefaultValue = ""
        Me.PLCustName.Key = "PLCustName"
        Me.PLCustName.Prompt = Nothing
        Me.PLCustName.PromptUser = False
        Me.PLCustName.QueryCreated = False
        Me.PLCustName.Tag = Nothing
        Me.PLCustName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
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
        'arCustProfitability
        '
        Me.MasterReport = False
        Me.DataMember = "tblProfitability"
        Me.DataSource = Me.DsCustProfitability1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.PLCustName, Me.DecimalPlaces, Me.ReportFooter})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Bla" &
            "ck; text-align: left; vertical-align: top; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.CustNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Revenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Expense1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LastReceivedCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofRevenue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofExpense1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofGP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalMargin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsCustProfitability1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Margin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents CustNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CustName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Revenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Expense1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents SumofRevenue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofExpense1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofGP1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalMargin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents DsCustProfitability1 As NorreLio.PalladiumEnterprise.dsCustProfitability
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents PLCustName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LastReceivedCost As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Margin1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
