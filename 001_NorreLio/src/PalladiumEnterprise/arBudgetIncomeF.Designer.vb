Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Aggregates
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
''' <summary>
'''Summary description for arBudgetIncomeF.
'''</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arBudgetIncomeF
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBudgetIncomeF))
		Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
		Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.Budget2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BalanceLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BudgetLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BalanceYTD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BudgetYTD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BalanceYTDLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.BudgetYTDLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
		Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
		Me.Line1Section4 = New GrapeCity.ActiveReports.SectionReportModel.Line
		Me.Line2Section4 = New GrapeCity.ActiveReports.SectionReportModel.Line
		Me.Line3Section4 = New GrapeCity.ActiveReports.SectionReportModel.Line
		Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
		Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text8 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text9 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text15 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text17 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Text18 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
		Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.CrossSectionBox1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
		Me.CrossSectionLine1 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
		Me.CrossSectionLine2 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
		Me.CrossSectionLine3 = New GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
		Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
		Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
		Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
		Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
		Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
		Me.GroupSeqDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetIncome1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetIncomeBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetMTDPY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetMTDPYBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetYTDCY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetYTDCYBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetYTDPY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.NetYTDPYBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
		Me.GroupTypeDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
		Me.SumofBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBudget1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBalanceLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBudgetLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBalanceYTD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBudgetYTD1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBalanceYTDLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.SumofBudgetYTDLY1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.GroupTypeTotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.GroupHeaderSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
		Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
		Me.GroupFooterSection3 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
		Me.DsBudgetIncomeF1 = New dsBudgetIncomeF
		Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.GrossProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.OperatingProfit = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.ProfitBeforeTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		Me.ProfitAfterTax = New GrapeCity.ActiveReports.SectionReportModel.Parameter
		CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Budget2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BalanceLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BudgetLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BalanceYTD1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BudgetYTD1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BalanceYTDLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BudgetYTDLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetIncomeBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetMTDPY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetMTDPYBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetYTDCY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetYTDCYBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetYTDPY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NetYTDPYBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBalanceLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBudgetLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBalanceYTD1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBudgetYTD1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBalanceYTDLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SumofBudgetYTDLY1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DsBudgetIncomeF1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Description1, Me.Budget2, Me.BalanceLY1, Me.BudgetLY1, Me.BalanceYTD1, Me.BudgetYTD1, Me.BalanceYTDLY1, Me.BudgetYTDLY1})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.1700788!
        Me.Balance1.Left = 2.218898!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = -0.03149606!
        Me.Balance1.Width = 1.052083!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1700788!
        Me.Description1.Left = 0.25!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = -0.03149606!
        Me.Description1.Width = 1.84375!
        '
        'Budget2
        '
        Me.Budget2.CanGrow = False
        Me.Budget2.DataField = "Budget"
        Me.Budget2.Height = 0.1700788!
        Me.Budget2.Left = 3.333465!
        Me.Budget2.Name = "Budget2"
        Me.Budget2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Budget2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Budget2.Text = "Budget"
        Me.Budget2.Top = -0.03149606!
        Me.Budget2.Width = 1.052083!
        '
        'BalanceLY1
        '
        Me.BalanceLY1.DataField = "BalanceLY"
        Me.BalanceLY1.Height = 0.1666065!
        Me.BalanceLY1.Left = 4.479118!
        Me.BalanceLY1.Name = "BalanceLY1"
        Me.BalanceLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalanceLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BalanceLY1.Text = "BalanceLY"
        Me.BalanceLY1.Top = -0.03149606!
        Me.BalanceLY1.Width = 1.052083!
        '
        'BudgetLY1
        '
        Me.BudgetLY1.DataField = "BudgetLY"
        Me.BudgetLY1.Height = 0.1666065!
        Me.BudgetLY1.Left = 5.593701!
        Me.BudgetLY1.Name = "BudgetLY1"
        Me.BudgetLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetLY1.Text = "BudgetLY"
        Me.BudgetLY1.Top = -0.03149606!
        Me.BudgetLY1.Width = 1.052083!
        '
        'BalanceYTD1
        '
        Me.BalanceYTD1.DataField = "BalanceYTD"
        Me.BalanceYTD1.Height = 0.1666065!
        Me.BalanceYTD1.Left = 6.739748!
        Me.BalanceYTD1.Name = "BalanceYTD1"
        Me.BalanceYTD1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalanceYTD1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BalanceYTD1.Text = "BalanceYTD"
        Me.BalanceYTD1.Top = -0.03149606!
        Me.BalanceYTD1.Width = 1.052083!
        '
        'BudgetYTD1
        '
        Me.BudgetYTD1.DataField = "BudgetYTD"
        Me.BudgetYTD1.Height = 0.1666065!
        Me.BudgetYTD1.Left = 7.854331!
        Me.BudgetYTD1.Name = "BudgetYTD1"
        Me.BudgetYTD1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetYTD1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetYTD1.Text = "BudgetYTD"
        Me.BudgetYTD1.Top = -0.03149606!
        Me.BudgetYTD1.Width = 1.052083!
        '
        'BalanceYTDLY1
        '
        Me.BalanceYTDLY1.DataField = "BalanceYTDLY"
        Me.BalanceYTDLY1.Height = 0.1666065!
        Me.BalanceYTDLY1.Left = 8.999985!
        Me.BalanceYTDLY1.Name = "BalanceYTDLY1"
        Me.BalanceYTDLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalanceYTDLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BalanceYTDLY1.Text = "BalanceYTDLY"
        Me.BalanceYTDLY1.Top = -0.03149606!
        Me.BalanceYTDLY1.Width = 1.052083!
        '
        'BudgetYTDLY1
        '
        Me.BudgetYTDLY1.DataField = "BudgetYTDLY"
        Me.BudgetYTDLY1.Height = 0.1666065!
        Me.BudgetYTDLY1.Left = 10.11457!
        Me.BudgetYTDLY1.Name = "BudgetYTDLY1"
        Me.BudgetYTDLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BudgetYTDLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.BudgetYTDLY1.Text = "BudgetYTDLY"
        Me.BudgetYTDLY1.Top = -0.03149606!
        Me.BudgetYTDLY1.Width = 1.052083!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1Section4, Me.Line2Section4, Me.Line3Section4})
        Me.Section4.Height = 0.1111111!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Line1Section4
        '
        Me.Line1Section4.Height = 0.0798609!
        Me.Line1Section4.Left = 4.40625!
        Me.Line1Section4.LineWeight = 2.0!
        Me.Line1Section4.Name = "Line1Section4"
        Me.Line1Section4.Top = 0!
        Me.Line1Section4.Width = 0!
        Me.Line1Section4.X1 = 4.40625!
        Me.Line1Section4.X2 = 4.40625!
        Me.Line1Section4.Y1 = 0!
        Me.Line1Section4.Y2 = 0.0798609!
        '
        'Line2Section4
        '
        Me.Line2Section4.Height = 0.0798609!
        Me.Line2Section4.Left = 6.645833!
        Me.Line2Section4.LineWeight = 2.0!
        Me.Line2Section4.Name = "Line2Section4"
        Me.Line2Section4.Top = 0!
        Me.Line2Section4.Width = 0!
        Me.Line2Section4.X1 = 6.645833!
        Me.Line2Section4.X2 = 6.645833!
        Me.Line2Section4.Y1 = 0!
        Me.Line2Section4.Y2 = 0.0798609!
        '
        'Line3Section4
        '
        Me.Line3Section4.Height = 0.0798609!
        Me.Line3Section4.Left = 8.875!
        Me.Line3Section4.LineWeight = 2.0!
        Me.Line3Section4.Name = "Line3Section4"
        Me.Line3Section4.Top = 0!
        Me.Line3Section4.Width = 0!
        Me.Line3Section4.X1 = 8.875!
        Me.Line3Section4.X2 = 8.875!
        Me.Line3Section4.Y1 = 0!
        Me.Line3Section4.Y2 = 0.0798609!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.Text8, Me.Text9, Me.Text15, Me.Text16, Me.Text17, Me.Text18, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.CrossSectionBox1, Me.CrossSectionLine1, Me.CrossSectionLine2, Me.CrossSectionLine3})
        Me.Section2.Height = 1.275!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 8.791666!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Fiscal Comparative Income Statement As At: "" + param:FinishDate"
        Me.Text6.Height = 0.1666667!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Fiscal Comparative Income Statement As At:"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 11.08367!
        '
        'Text8
        '
        Me.Text8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text8.Height = 0.1534722!
        Me.Text8.HyperLink = Nothing
        Me.Text8.Left = 2.21875!
        Me.Text8.Name = "Text8"
        Me.Text8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text8.Text = "Actual"
        Me.Text8.Top = 1.083333!
        Me.Text8.Width = 1.052083!
        '
        'Text9
        '
        Me.Text9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text9.Height = 0.1534722!
        Me.Text9.HyperLink = Nothing
        Me.Text9.Left = 3.333333!
        Me.Text9.Name = "Text9"
        Me.Text9.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text9.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text9.Text = "Budget"
        Me.Text9.Top = 1.083333!
        Me.Text9.Width = 1.052083!
        '
        'Text15
        '
        Me.Text15.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text15.Height = 0.1534722!
        Me.Text15.HyperLink = Nothing
        Me.Text15.Left = 2.21875!
        Me.Text15.Name = "Text15"
        Me.Text15.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text15.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text15.Text = "Month To Date (Current Year)"
        Me.Text15.Top = 0.8333333!
        Me.Text15.Width = 2.166667!
        '
        'Text16
        '
        Me.Text16.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text16.Height = 0.1534722!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 4.479167!
        Me.Text16.Name = "Text16"
        Me.Text16.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text16.Text = "Month To Date (PreviousYear)"
        Me.Text16.Top = 0.8333333!
        Me.Text16.Width = 2.166667!
        '
        'Text17
        '
        Me.Text17.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text17.Height = 0.1534722!
        Me.Text17.HyperLink = Nothing
        Me.Text17.Left = 6.739584!
        Me.Text17.Name = "Text17"
        Me.Text17.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text17.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text17.Text = "Year To Date (Current Year)"
        Me.Text17.Top = 0.8333333!
        Me.Text17.Width = 2.166667!
        '
        'Text18
        '
        Me.Text18.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Text18.Height = 0.1534722!
        Me.Text18.HyperLink = Nothing
        Me.Text18.Left = 9.000001!
        Me.Text18.Name = "Text18"
        Me.Text18.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text18.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Text18.Text = "Year To Date (Previous Year)"
        Me.Text18.Top = 0.8334646!
        Me.Text18.Width = 2.166667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 8.874804!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 2.291733!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1534722!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.479118!
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label1.Text = "Actual"
        Me.Label1.Top = 1.083465!
        Me.Label1.Width = 1.052083!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1534722!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 5.593701!
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label2.Text = "Budget"
        Me.Label2.Top = 1.083465!
        Me.Label2.Width = 1.052083!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1534722!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 6.739748!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label3.Text = "Actual"
        Me.Label3.Top = 1.083465!
        Me.Label3.Width = 1.052083!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1534722!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 7.854331!
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label4.Text = "Budget"
        Me.Label4.Top = 1.083465!
        Me.Label4.Width = 1.052083!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1534722!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 8.999985!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label5.Text = "Actual"
        Me.Label5.Top = 1.083465!
        Me.Label5.Width = 1.052083!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1534722!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 10.11457!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.Label6.Text = "Budget"
        Me.Label6.Top = 1.083465!
        Me.Label6.Width = 1.052083!
        '
        'CrossSectionBox1
        '
        Me.CrossSectionBox1.Bottom = 0.0!
        Me.CrossSectionBox1.Left = 2.15625!
        Me.CrossSectionBox1.LineWeight = 1.0!
        Me.CrossSectionBox1.Name = "CrossSectionBox1"
        Me.CrossSectionBox1.Right = 11.22917!
        Me.CrossSectionBox1.Top = 0.7708333!
        '
        'CrossSectionLine1
        '
        Me.CrossSectionLine1.Bottom = 0.0!
        Me.CrossSectionLine1.Left = 4.427083!
        Me.CrossSectionLine1.LineWeight = 1.0!
        Me.CrossSectionLine1.Name = "CrossSectionLine1"
        Me.CrossSectionLine1.Top = 0.7708662!
        '
        'CrossSectionLine2
        '
        Me.CrossSectionLine2.Bottom = 0.0!
        Me.CrossSectionLine2.Left = 6.697917!
        Me.CrossSectionLine2.LineWeight = 1.0!
        Me.CrossSectionLine2.Name = "CrossSectionLine2"
        Me.CrossSectionLine2.Top = 0.7708662!
        '
        'CrossSectionLine3
        '
        Me.CrossSectionLine3.Bottom = 0.0!
        Me.CrossSectionLine3.Left = 8.958333!
        Me.CrossSectionLine3.LineWeight = 1.0!
        Me.CrossSectionLine3.Name = "CrossSectionLine3"
        Me.CrossSectionLine3.Top = 0.7708662!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.29375!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.333333!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08346457!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.249536!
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
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupSeqDesc1, Me.NetIncome1, Me.NetIncomeBudget1, Me.NetMTDPY1, Me.NetMTDPYBudget1, Me.NetYTDCY1, Me.NetYTDCYBudget1, Me.NetYTDPY1, Me.NetYTDPYBudget1})
        Me.GroupFooterSection2.Height = 0.3097222!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'GroupSeqDesc1
        '
        Me.GroupSeqDesc1.CanGrow = False
        Me.GroupSeqDesc1.DataField = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Height = 0.1743384!
        Me.GroupSeqDesc1.Left = 0.08346457!
        Me.GroupSeqDesc1.Name = "GroupSeqDesc1"
        Me.GroupSeqDesc1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupSeqDesc1.Text = "'= [@GroupSeqDesc]"
        Me.GroupSeqDesc1.Top = 0.06574804!
        Me.GroupSeqDesc1.Width = 2.0!
        '
        'NetIncome1
        '
        Me.NetIncome1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetIncome1.CanGrow = False
        Me.NetIncome1.DataField = "'= [@GroupSeqTotal]"
        Me.NetIncome1.Height = 0.1743384!
        Me.NetIncome1.Left = 2.218898!
        Me.NetIncome1.Name = "NetIncome1"
        Me.NetIncome1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncome1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetIncome1.Text = "'= [@GroupSeqTotal]"
        Me.NetIncome1.Top = 0.06574804!
        Me.NetIncome1.Width = 1.052083!
        '
        'NetIncomeBudget1
        '
        Me.NetIncomeBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetIncomeBudget1.CanGrow = False
        Me.NetIncomeBudget1.DataField = "'= [@GroupSeqTotalBudget]"
        Me.NetIncomeBudget1.Height = 0.1743384!
        Me.NetIncomeBudget1.Left = 3.333465!
        Me.NetIncomeBudget1.Name = "NetIncomeBudget1"
        Me.NetIncomeBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetIncomeBudget1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetIncomeBudget1.Text = "'= [@GroupSeqTotalBudget]"
        Me.NetIncomeBudget1.Top = 0.06574804!
        Me.NetIncomeBudget1.Width = 1.052083!
        '
        'NetMTDPY1
        '
        Me.NetMTDPY1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetMTDPY1.CanGrow = False
        Me.NetMTDPY1.DataField = "'= [@GroupSeqTotalMTDPY]"
        Me.NetMTDPY1.Height = 0.1743384!
        Me.NetMTDPY1.Left = 4.479134!
        Me.NetMTDPY1.Name = "NetMTDPY1"
        Me.NetMTDPY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetMTDPY1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetMTDPY1.Text = "'= [@GroupSeqTotalMTDPY]"
        Me.NetMTDPY1.Top = 0.06574804!
        Me.NetMTDPY1.Width = 1.052083!
        '
        'NetMTDPYBudget1
        '
        Me.NetMTDPYBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetMTDPYBudget1.CanGrow = False
        Me.NetMTDPYBudget1.DataField = "'= [@GroupSeqTotalMTDPYBudget]"
        Me.NetMTDPYBudget1.Height = 0.1743384!
        Me.NetMTDPYBudget1.Left = 5.593701!
        Me.NetMTDPYBudget1.Name = "NetMTDPYBudget1"
        Me.NetMTDPYBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetMTDPYBudget1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetMTDPYBudget1.Text = "'= [@GroupSeqTotalMTDPYBudget]"
        Me.NetMTDPYBudget1.Top = 0.06574804!
        Me.NetMTDPYBudget1.Width = 1.052083!
        '
        'NetYTDCY1
        '
        Me.NetYTDCY1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetYTDCY1.CanGrow = False
        Me.NetYTDCY1.DataField = "'= [@GroupSeqTotalYTDCY]"
        Me.NetYTDCY1.Height = 0.1743384!
        Me.NetYTDCY1.Left = 6.739764!
        Me.NetYTDCY1.Name = "NetYTDCY1"
        Me.NetYTDCY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetYTDCY1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetYTDCY1.Text = "'= [@GroupSeqTotalYTDCY]"
        Me.NetYTDCY1.Top = 0.06574804!
        Me.NetYTDCY1.Width = 1.052083!
        '
        'NetYTDCYBudget1
        '
        Me.NetYTDCYBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetYTDCYBudget1.CanGrow = False
        Me.NetYTDCYBudget1.DataField = "'= [@GroupSeqTotalYTDCYBudget]"
        Me.NetYTDCYBudget1.Height = 0.1743384!
        Me.NetYTDCYBudget1.Left = 7.854331!
        Me.NetYTDCYBudget1.Name = "NetYTDCYBudget1"
        Me.NetYTDCYBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetYTDCYBudget1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetYTDCYBudget1.Text = "'= [@GroupSeqTotalYTDCYBudget]"
        Me.NetYTDCYBudget1.Top = 0.06574804!
        Me.NetYTDCYBudget1.Width = 1.052083!
        '
        'NetYTDPY1
        '
        Me.NetYTDPY1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetYTDPY1.CanGrow = False
        Me.NetYTDPY1.DataField = "'= [@GroupSeqTotalYTDPY]"
        Me.NetYTDPY1.Height = 0.1743384!
        Me.NetYTDPY1.Left = 9.000001!
        Me.NetYTDPY1.Name = "NetYTDPY1"
        Me.NetYTDPY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetYTDPY1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetYTDPY1.Text = "'= [@GroupSeqTotalYTDPY]"
        Me.NetYTDPY1.Top = 0.06574804!
        Me.NetYTDPY1.Width = 1.052083!
        '
        'NetYTDPYBudget1
        '
        Me.NetYTDPYBudget1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.NetYTDPYBudget1.CanGrow = False
        Me.NetYTDPYBudget1.DataField = "'= [@GroupSeqTotalYTDPYBudget]"
        Me.NetYTDPYBudget1.Height = 0.1743384!
        Me.NetYTDPYBudget1.Left = 10.11457!
        Me.NetYTDPYBudget1.Name = "NetYTDPYBudget1"
        Me.NetYTDPYBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.NetYTDPYBudget1.Style = "background-color: White; color: Black; font-size: 9pt; font-weight: bold; text-a" & _
            "lign: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.NetYTDPYBudget1.Text = "'= [@GroupSeqTotalYTDPYBudget]"
        Me.NetYTDPYBudget1.Top = 0.06574804!
        Me.NetYTDPYBudget1.Width = 1.052083!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupTypeDesc1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.2472222!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupTypeDesc1
        '
        Me.GroupTypeDesc1.CanGrow = False
        Me.GroupTypeDesc1.Height = 0.1534722!
        Me.GroupTypeDesc1.Left = 0.08333334!
        Me.GroupTypeDesc1.Name = "GroupTypeDesc1"
        Me.GroupTypeDesc1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupTypeDesc1.Text = "'= [@GroupTypeDesc]"
        Me.GroupTypeDesc1.Top = 0.08333334!
        Me.GroupTypeDesc1.Width = 2.0!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofBalance1, Me.SumofBudget1, Me.SumofBalanceLY1, Me.SumofBudgetLY1, Me.SumofBalanceYTD1, Me.SumofBudgetYTD1, Me.SumofBalanceYTDLY1, Me.SumofBudgetYTDLY1, Me.GroupTypeTotal1})
        Me.GroupFooterSection1.Height = 0.3138889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofBalance1
        '
        Me.SumofBalance1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBalance1.CanGrow = False
        Me.SumofBalance1.DataField = "Balance"
        Me.SumofBalance1.Height = 0.1595801!
        Me.SumofBalance1.Left = 2.21875!
        Me.SumofBalance1.Name = "SumofBalance1"
        Me.SumofBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBalance1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBalance1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBalance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBalance1.Text = "Sum ({tblBalSheet.Balance}, {tblBalSheet.Type})"
        Me.SumofBalance1.Top = 0.08333334!
        Me.SumofBalance1.Width = 1.052083!
        '
        'SumofBudget1
        '
        Me.SumofBudget1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBudget1.CanGrow = False
        Me.SumofBudget1.DataField = "Budget"
        Me.SumofBudget1.Height = 0.1595801!
        Me.SumofBudget1.Left = 3.333333!
        Me.SumofBudget1.Name = "SumofBudget1"
        Me.SumofBudget1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBudget1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBudget1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBudget1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBudget1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBudget1.Text = "Sum ({tblBalSheet.Budget}, {tblBalSheet.Type})"
        Me.SumofBudget1.Top = 0.08333334!
        Me.SumofBudget1.Width = 1.052083!
        '
        'SumofBalanceLY1
        '
        Me.SumofBalanceLY1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBalanceLY1.CanGrow = False
        Me.SumofBalanceLY1.DataField = "BalanceLY"
        Me.SumofBalanceLY1.Height = 0.1595801!
        Me.SumofBalanceLY1.Left = 4.479118!
        Me.SumofBalanceLY1.Name = "SumofBalanceLY1"
        Me.SumofBalanceLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBalanceLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBalanceLY1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBalanceLY1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBalanceLY1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBalanceLY1.Text = "Sum ({tblBalSheet.BalanceLY}, {tblBalSheet.Type})"
        Me.SumofBalanceLY1.Top = 0.08346457!
        Me.SumofBalanceLY1.Width = 1.052083!
        '
        'SumofBudgetLY1
        '
        Me.SumofBudgetLY1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBudgetLY1.CanGrow = False
        Me.SumofBudgetLY1.DataField = "BudgetLY"
        Me.SumofBudgetLY1.Height = 0.1595801!
        Me.SumofBudgetLY1.Left = 5.593701!
        Me.SumofBudgetLY1.Name = "SumofBudgetLY1"
        Me.SumofBudgetLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBudgetLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBudgetLY1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBudgetLY1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBudgetLY1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBudgetLY1.Text = "Sum ({tblBalSheet.BudgetLY}, {tblBalSheet.Type})"
        Me.SumofBudgetLY1.Top = 0.08346457!
        Me.SumofBudgetLY1.Width = 1.052083!
        '
        'SumofBalanceYTD1
        '
        Me.SumofBalanceYTD1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBalanceYTD1.CanGrow = False
        Me.SumofBalanceYTD1.DataField = "BalanceYTD"
        Me.SumofBalanceYTD1.Height = 0.1595801!
        Me.SumofBalanceYTD1.Left = 6.739748!
        Me.SumofBalanceYTD1.Name = "SumofBalanceYTD1"
        Me.SumofBalanceYTD1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBalanceYTD1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBalanceYTD1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBalanceYTD1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBalanceYTD1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBalanceYTD1.Text = "Sum ({tblBalSheet.BalanceYTD}, {tblBalSheet.Type})"
        Me.SumofBalanceYTD1.Top = 0.08346457!
        Me.SumofBalanceYTD1.Width = 1.052083!
        '
        'SumofBudgetYTD1
        '
        Me.SumofBudgetYTD1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBudgetYTD1.CanGrow = False
        Me.SumofBudgetYTD1.DataField = "BudgetYTD"
        Me.SumofBudgetYTD1.Height = 0.1595801!
        Me.SumofBudgetYTD1.Left = 7.854331!
        Me.SumofBudgetYTD1.Name = "SumofBudgetYTD1"
        Me.SumofBudgetYTD1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBudgetYTD1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBudgetYTD1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBudgetYTD1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBudgetYTD1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBudgetYTD1.Text = "Sum ({tblBalSheet.BudgetYTD}, {tblBalSheet.Type})"
        Me.SumofBudgetYTD1.Top = 0.08346457!
        Me.SumofBudgetYTD1.Width = 1.052083!
        '
        'SumofBalanceYTDLY1
        '
        Me.SumofBalanceYTDLY1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBalanceYTDLY1.CanGrow = False
        Me.SumofBalanceYTDLY1.DataField = "BalanceYTDLY"
        Me.SumofBalanceYTDLY1.Height = 0.1595801!
        Me.SumofBalanceYTDLY1.Left = 9.000001!
        Me.SumofBalanceYTDLY1.Name = "SumofBalanceYTDLY1"
        Me.SumofBalanceYTDLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBalanceYTDLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBalanceYTDLY1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBalanceYTDLY1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBalanceYTDLY1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBalanceYTDLY1.Text = "Sum ({tblBalSheet.BalanceYTDLY}, {tblBalSheet.Type})"
        Me.SumofBalanceYTDLY1.Top = 0.08346457!
        Me.SumofBalanceYTDLY1.Width = 1.052083!
        '
        'SumofBudgetYTDLY1
        '
        Me.SumofBudgetYTDLY1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofBudgetYTDLY1.CanGrow = False
        Me.SumofBudgetYTDLY1.DataField = "BudgetYTDLY"
        Me.SumofBudgetYTDLY1.Height = 0.1595801!
        Me.SumofBudgetYTDLY1.Left = 10.11458!
        Me.SumofBudgetYTDLY1.Name = "SumofBudgetYTDLY1"
        Me.SumofBudgetYTDLY1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofBudgetYTDLY1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" & _
            "pace: nowrap; ddo-wrap-mode: nowrap"
        Me.SumofBudgetYTDLY1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofBudgetYTDLY1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofBudgetYTDLY1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofBudgetYTDLY1.Text = "Sum ({tblBalSheet.BudgetYTDLY}, {tblBalSheet.Type})"
        Me.SumofBudgetYTDLY1.Top = 0.08346457!
        Me.SumofBudgetYTDLY1.Width = 1.052083!
        '
        'GroupTypeTotal1
        '
        Me.GroupTypeTotal1.CanGrow = False
        Me.GroupTypeTotal1.Height = 0.1595801!
        Me.GroupTypeTotal1.Left = 0.08333334!
        Me.GroupTypeTotal1.Name = "GroupTypeTotal1"
        Me.GroupTypeTotal1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupTypeTotal1.Text = "'= [@GroupTypeTotal]"
        Me.GroupTypeTotal1.Top = 0.08333334!
        Me.GroupTypeTotal1.Width = 2.0!
        '
        'GroupHeaderSection3
        '
        Me.GroupHeaderSection3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection3.DataField = "intAccClass"
        Me.GroupHeaderSection3.Height = 0.2263889!
        Me.GroupHeaderSection3.KeepTogether = True
        Me.GroupHeaderSection3.Name = "GroupHeaderSection3"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.1666667!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.05905512!
        Me.AccountClass1.Width = 1.916667!
        '
        'GroupFooterSection3
        '
        Me.GroupFooterSection3.Height = 0.1527778!
        Me.GroupFooterSection3.KeepTogether = True
        Me.GroupFooterSection3.Name = "GroupFooterSection3"
        Me.GroupFooterSection3.Visible = False
        '
        'DsBudgetIncomeF1
        '
        Me.DsBudgetIncomeF1.DataSetName = "dsBudgetIncomeF"
        Me.DsBudgetIncomeF1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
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
        'OperatingProfit
        '
        Me.OperatingProfit.DefaultValue = ""
        Me.OperatingProfit.Key = "OperatingProfit"
        Me.OperatingProfit.Prompt = Nothing
        Me.OperatingProfit.PromptUser = False
        Me.OperatingProfit.QueryCreated = False
        Me.OperatingProfit.Tag = Nothing
        Me.OperatingProfit.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ProfitBeforeTax
        '
        Me.ProfitBeforeTax.DefaultValue = ""
        Me.ProfitBeforeTax.Key = "ProfitBeforeTax"
        Me.ProfitBeforeTax.Prompt = Nothing
        Me.ProfitBeforeTax.PromptUser = False
        Me.ProfitBeforeTax.QueryCreated = False
        Me.ProfitBeforeTax.Tag = Nothing
        Me.ProfitBeforeTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'ProfitAfterTax
        '
        Me.ProfitAfterTax.DefaultValue = ""
        Me.ProfitAfterTax.Key = "ProfitAfterTax"
        Me.ProfitAfterTax.Prompt = Nothing
        Me.ProfitAfterTax.PromptUser = False
        Me.ProfitAfterTax.QueryCreated = False
        Me.ProfitAfterTax.Tag = Nothing
        Me.ProfitAfterTax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arBudgetIncomeF
        '
        Me.MasterReport = False
        Me.DataMember = "tblBudget"
        Me.DataSource = Me.DsBudgetIncomeF1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1965278!
        Me.PageSettings.Margins.Right = 0.2!
        Me.PageSettings.Margins.Top = 0.1680555!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.FinishDate, Me.DecimalPlaces, Me.Footer, Me.GrossProfit, Me.OperatingProfit, Me.ProfitBeforeTax, Me.ProfitAfterTax})
        Me.PrintWidth = 11.29653!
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Budget2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalanceLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalanceYTD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetYTD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalanceYTDLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BudgetYTDLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupSeqDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncome1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetIncomeBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetMTDPY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetMTDPYBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetYTDCY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetYTDCYBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetYTDPY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NetYTDPYBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBalanceLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBudgetLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBalanceYTD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBudgetYTD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBalanceYTDLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofBudgetYTDLY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTypeTotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBudgetIncomeF1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
#Region " ActiveReport Designer generated code "
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Budget2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalanceLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalanceYTD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetYTD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalanceYTDLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BudgetYTDLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Line1Section4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2Section4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3Section4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupSeqDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetIncome1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetIncomeBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetMTDPY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetMTDPYBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetYTDCY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetYTDCYBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetYTDPY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents NetYTDPYBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupTypeDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBudget1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBalanceLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBudgetLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBalanceYTD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBudgetYTD1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBalanceYTDLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofBudgetYTDLY1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTypeTotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupHeaderSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection3 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents DsBudgetIncomeF1 As dsBudgetIncomeF
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CrossSectionBox1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionBox
    Private WithEvents CrossSectionLine1 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine2 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents CrossSectionLine3 As GrapeCity.ActiveReports.SectionReportModel.CrossSectionLine
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GrossProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents OperatingProfit As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitBeforeTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ProfitAfterTax As GrapeCity.ActiveReports.SectionReportModel.Parameter
#End Region
End Class
End Namespace
