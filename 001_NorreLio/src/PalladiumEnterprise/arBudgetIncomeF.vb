' Builds an income statement with budget comparisons as a section report. Each detail row's values
' are added into private Decimal running totals, chosen by the row's GroupSeq. The second group
' footer combines those totals into cumulative subtotals: gross, operating, before interest and
' after tax. Group headers set captions from GroupSeq and Type. ReportStart picks the number
' format for every amount control once, before any section is formatted. The subtotals are only
' complete if the rows of lower GroupSeq groups were formatted before the higher group's footer.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Aggregates
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Report code-behind; the controls, Fields and the section objects it handles come from the
''' designer part built in InitializeComponent.
''' </summary>
Public Class arBudgetIncomeF

#Region "Variables"
    ''' <summary>
    ''' Running totals for the whole run, each starting at zero and never reset per group. Names
    ''' without a GP suffix hold GroupSeq 2 rows; GP names hold GroupSeq 0 rows. Total* come from
    ''' Balance and Budget.
    ''' </summary>
    Private TotalRevenueGP As Decimal = 0.0, TotalRevenue As Decimal = 0.0, TotalExpense As Decimal = 0.0
    Private TotalBudgetRevenueGP As Decimal = 0.0, TotalBudgetRevenue As Decimal = 0.0, TotalExpenseBudget As Decimal = 0.0
    ''' <summary>
    ''' MTDPY names sum BalanceLY or BudgetLY, YTDCY names sum BalanceYTD or BudgetYTD, and YTDPY
    ''' names sum BalanceYTDLY or BudgetYTDLY.
    ''' </summary>
    Private RevenueMTDPYGP As Decimal = 0.0, RevenueYTDCYGP As Decimal = 0.0, RevenueYTDPYGP As Decimal = 0.0
    Private BudgetMTDPYGP As Decimal = 0.0, BudgetYTDCYGP As Decimal = 0.0, BudgetYTDPYGP As Decimal = 0.0
    Private RevenueMTDPY As Decimal = 0.0, RevenueYTDCY As Decimal = 0.0, RevenueYTDPY As Decimal = 0.0
    Private BudgetMTDPY As Decimal = 0.0, BudgetYTDCY As Decimal = 0.0, BudgetYTDPY As Decimal = 0.0
    Private ExpenseMTDPY As Decimal = 0.0, ExpenseYTDCY As Decimal = 0.0, ExpenseYTDPY As Decimal = 0.0
    Private BudgetExpMTDPY As Decimal = 0.0, BudgetExpYTDCY As Decimal = 0.0, BudgetExpYTDPY As Decimal = 0.0
    ''' <summary>
    ''' Cost-of-sales, interest and tax totals are fed by GroupSeq 1, 4 and 5 rows, with the same
    ''' column mapping as the revenue and expense fields above.
    ''' </summary>
    Private TotalCostOfSales As Decimal = 0.0, TotalInterest As Decimal = 0.0, TotalTax As Decimal = 0.0
    Private TotalCostOfSalesBudget As Decimal = 0.0, TotalInterestBudget As Decimal = 0.0, TotalTaxBudget As Decimal = 0.0
    Private CostOfSalesMTDPY As Decimal = 0.0, InterestMTDPY As Decimal = 0.0, TaxMTDPY As Decimal = 0.0
    Private CostOfSalesYTDCY As Decimal = 0.0, InterestYTDCY As Decimal = 0.0, TaxYTDCY As Decimal = 0.0
    Private CostOfSalesYTDPY As Decimal = 0.0, InterestYTDPY As Decimal = 0.0, TaxYTDPY As Decimal = 0.0
    Private BudgetCostOfSalesMTDPY As Decimal = 0.0, BudgetInterestMTDPY As Decimal = 0.0, BudgetTaxMTDPY As Decimal = 0.0
    Private BudgetCostOfSalesYTDCY As Decimal = 0.0, BudgetInterestYTDCY As Decimal = 0.0, BudgetTaxYTDCY As Decimal = 0.0
    Private BudgetCostOfSalesYTDPY As Decimal = 0.0, BudgetInterestYTDPY As Decimal = 0.0, BudgetTaxYTDPY As Decimal = 0.0
#End Region

    ''' <summary>
    ''' InitializeComponent creates the sections and controls, so it must run before any event
    ''' handler below touches them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Events"
    ''' <summary>
    ''' Sets the first-level group caption. GroupSeq is tested before Type, so a Type 5 row with
    ''' GroupSeq 1 is captioned "COST OF SALES", not "EXPENSE". Each match exits at once, so only
    ''' the first true test applies.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        If (Fields("GroupSeq").Value = 1) Then
            Me.GroupTypeDesc1.Text = "COST OF SALES"
            Exit Sub
        End If

        If (Fields("GroupSeq").Value = 4) Then
            Me.GroupTypeDesc1.Text = "INTEREST"
            Exit Sub
        End If

        If (Fields("GroupSeq").Value = 5) Then
            Me.GroupTypeDesc1.Text = "TAX"
            Exit Sub
        End If

        ' Reached only when GroupSeq is not 1, 4 or 5; from here the caption depends on the
        ' account Type.
        If (Fields("Type").Value = 1) Then
            Me.GroupTypeDesc1.Text = "ASSETS"
            Exit Sub
        End If

        If (Fields("Type").Value = 2) Then
            Me.GroupTypeDesc1.Text = "LIABILITIES"
            Exit Sub
        End If

        If (Fields("Type").Value = 3) Then
            Me.GroupTypeDesc1.Text = "EQUITY"
            Exit Sub
        End If

        ' Must stay before the plain Type 4 test: Type 4 with GroupSeq 0 becomes "REVENUE", and
        ' every other Type 4 row falls through to "OTHER INCOME".
        If (Fields("Type").Value = 4 And Fields("GroupSeq").Value = 0) Then
            Me.GroupTypeDesc1.Value = "REVENUE"
            Exit Sub
        End If

        If (Fields("Type").Value = 4) Then
            Me.GroupTypeDesc1.Value = "OTHER INCOME"
            Exit Sub
        End If

        If (Fields("Type").Value = 5) Then
            Me.GroupTypeDesc1.Text = "EXPENSE"
            Exit Sub
        End If

        ' Any Type outside 1 to 5 ends here, and the matching footer then reads "TOTAL UNKNOWN".
        Me.GroupTypeDesc1.Text = "UNKNOWN"

    End Sub

    ''' <summary>
    ''' Reuses the header caption for the group being closed, so a group captioned "EXPENSE" gets
    ''' the footer "TOTAL EXPENSE"; it depends on the header having been formatted for the same
    ''' group.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        Me.GroupTypeTotal1.Text = "TOTAL " & Me.GroupTypeDesc1.Text
    End Sub

    ''' <summary>
    ''' Copies the caption for the coming subtotal from the GrossProfit, OperatingProfit,
    ''' ProfitBeforeTax or ProfitAfterTax values for GroupSeq 1, 3, 4 and 5. GroupSeq 0 and 2 get an
    ''' empty caption.
    ''' </summary>
    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        If (Fields("GroupSeq").Value = 1) Then
            Me.GroupSeqDesc1.Text = GrossProfit.Value
        ElseIf (Fields("GroupSeq").Value = 3) Then
            Me.GroupSeqDesc1.Text = OperatingProfit.Value
        ElseIf (Fields("GroupSeq").Value = 4) Then
            Me.GroupSeqDesc1.Text = ProfitBeforeTax.Value
        ElseIf (Fields("GroupSeq").Value = 5) Then
            Me.GroupSeqDesc1.Text = ProfitAfterTax.Value
        Else
            Me.GroupSeqDesc1.Text = ""
        End If

        ' GroupSeq 0 has no subtotal of its own, so its second-level footer is hidden; every other
        ' group shows it.
        If (Fields("GroupSeq").Value = 0) Then
            Me.GroupFooterSection2.Visible = False
        Else
            Me.GroupFooterSection2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Adds the current row's eight amount columns to the totals of its GroupSeq bucket. Two
    ''' GroupSeq 1 rows with Balance 100 and 250 leave TotalCostOfSales at 350. A GroupSeq outside 0
    ''' to 5 adds nothing to any total, though the row still prints.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        If (Fields("GroupSeq").Value = 0) Then
            TotalRevenueGP += Fields("Balance").Value
            TotalBudgetRevenueGP += Fields("Budget").Value
            RevenueMTDPYGP += Fields("BalanceLY").Value
            RevenueYTDCYGP += Fields("BalanceYTD").Value
            RevenueYTDPYGP += Fields("BalanceYTDLY").Value
            BudgetMTDPYGP += Fields("BudgetLY").Value
            BudgetYTDCYGP += Fields("BudgetYTD").Value
            BudgetYTDPYGP += Fields("BudgetYTDLY").Value
        ElseIf (Fields("GroupSeq").Value = 1) Then 'Cost Of Sales
            TotalCostOfSales += Fields("Balance").Value
            TotalCostOfSalesBudget += Fields("Budget").Value
            CostOfSalesMTDPY += Fields("BalanceLY").Value
            CostOfSalesYTDCY += Fields("BalanceYTD").Value
            CostOfSalesYTDPY += Fields("BalanceYTDLY").Value
            BudgetCostOfSalesMTDPY += Fields("BudgetLY").Value
            BudgetCostOfSalesYTDCY += Fields("BudgetYTD").Value
            BudgetCostOfSalesYTDPY += Fields("BudgetYTDLY").Value
        ElseIf (Fields("GroupSeq").Value = 2) Then 'Revenue
            TotalRevenue += Fields("Balance").Value
            TotalBudgetRevenue += Fields("Budget").Value
            RevenueMTDPY += Fields("BalanceLY").Value
            RevenueYTDCY += Fields("BalanceYTD").Value
            RevenueYTDPY += Fields("BalanceYTDLY").Value
            BudgetMTDPY += Fields("BudgetLY").Value
            BudgetYTDCY += Fields("BudgetYTD").Value
            BudgetYTDPY += Fields("BudgetYTDLY").Value
        ElseIf (Fields("GroupSeq").Value = 3) Then 'Expense
            TotalExpense += Fields("Balance").Value
            TotalExpenseBudget += Fields("Budget").Value
            ExpenseMTDPY += Fields("BalanceLY").Value
            ExpenseYTDCY += Fields("BalanceYTD").Value
            ExpenseYTDPY += Fields("BalanceYTDLY").Value
            BudgetExpMTDPY += Fields("BudgetLY").Value
            BudgetExpYTDCY += Fields("BudgetYTD").Value
            BudgetExpYTDPY += Fields("BudgetYTDLY").Value
        ElseIf (Fields("GroupSeq").Value = 4) Then 'Interest
            TotalInterest += Fields("Balance").Value
            TotalInterestBudget += Fields("Budget").Value
            InterestMTDPY += Fields("BalanceLY").Value
            InterestYTDCY += Fields("BalanceYTD").Value
            InterestYTDPY += Fields("BalanceYTDLY").Value
            BudgetInterestMTDPY += Fields("BudgetLY").Value
            BudgetInterestYTDCY += Fields("BudgetYTD").Value
            BudgetInterestYTDPY += Fields("BudgetYTDLY").Value
        ElseIf (Fields("GroupSeq").Value = 5) Then 'Taxation
            TotalTax += Fields("Balance").Value
            TotalTaxBudget += Fields("Budget").Value
            TaxMTDPY += Fields("BalanceLY").Value
            TaxYTDCY += Fields("BalanceYTD").Value
            TaxYTDPY += Fields("BalanceYTDLY").Value
            BudgetTaxMTDPY += Fields("BudgetLY").Value
            BudgetTaxYTDCY += Fields("BudgetYTD").Value
            BudgetTaxYTDPY += Fields("BudgetYTDLY").Value
        End If

        ' The dash only replaces the displayed text of a zero amount. The totals above were read
        ' from Fields, not from these controls, so the replacement cannot affect them.
        If (Me.Balance1.Value = 0) Then
            Me.Balance1.Text = "-"
        End If

        If (Me.BalanceLY1.Value = 0) Then
            Me.BalanceLY1.Text = "-"
        End If

        If (Me.BalanceYTD1.Value = 0) Then
            Me.BalanceYTD1.Text = "-"
        End If

        If (Me.BalanceYTDLY1.Value = 0) Then
            Me.BalanceYTDLY1.Text = "-"
        End If

        ' The same zero-to-dash rule applies to the four budget columns.
        If (Me.Budget2.Value = 0) Then
            Me.Budget2.Text = "-"
        End If

        If (Me.BudgetLY1.Value = 0) Then
            Me.BudgetLY1.Text = "-"
        End If

        If (Me.BudgetYTD1.Value = 0) Then
            Me.BudgetYTD1.Text = "-"
        End If

        If (Me.BudgetYTDLY1.Value = 0) Then
            Me.BudgetYTDLY1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Writes cumulative subtotals, each stage extending the one before. With GroupSeq 0 revenue
    ''' 1000 and cost of sales 400, group 1 shows 600. Adding revenue 200 and expense 300 gives 500
    ''' at group 3. Interest 50 gives 450 at group 4, and tax 100 gives 350 at group 5. The same
    ''' chain is applied to the budget and to the MTDPY, YTDCY and YTDPY columns.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format

        If (Fields("GroupSeq").Value = 1) Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales
            NetIncomeBudget1.Value = TotalBudgetRevenueGP - TotalCostOfSalesBudget
            NetMTDPY1.Value = RevenueMTDPYGP - CostOfSalesMTDPY
            NetMTDPYBudget1.Value = BudgetMTDPYGP - BudgetCostOfSalesMTDPY
            NetYTDCY1.Value = RevenueYTDCYGP - CostOfSalesYTDCY
            NetYTDCYBudget1.Value = BudgetYTDCYGP - BudgetCostOfSalesYTDCY
            NetYTDPY1.Value = RevenueYTDPYGP - CostOfSalesYTDPY
            NetYTDPYBudget1.Value = BudgetYTDPYGP - BudgetCostOfSalesYTDPY
        ElseIf (Fields("GroupSeq").Value = 3) Then
            ' Uses the GroupSeq 0, 1 and 2 totals as well as expense, so those groups must already
            ' have been formatted when the GroupSeq 3 footer runs.
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense
            NetIncomeBudget1.Value = TotalBudgetRevenueGP - TotalCostOfSalesBudget + TotalBudgetRevenue - TotalExpenseBudget
            NetMTDPY1.Value = RevenueMTDPYGP - CostOfSalesMTDPY + RevenueMTDPY - ExpenseMTDPY
            NetMTDPYBudget1.Value = BudgetMTDPYGP - BudgetCostOfSalesMTDPY + BudgetMTDPY - BudgetExpMTDPY
            NetYTDCY1.Value = RevenueYTDCYGP - CostOfSalesYTDCY + RevenueYTDCY - ExpenseYTDCY
            NetYTDCYBudget1.Value = BudgetYTDCYGP - BudgetCostOfSalesYTDCY + BudgetYTDCY - BudgetExpYTDCY
            NetYTDPY1.Value = RevenueYTDPYGP - CostOfSalesYTDPY + RevenueYTDPY - ExpenseYTDPY
            NetYTDPYBudget1.Value = BudgetYTDPYGP - BudgetCostOfSalesYTDPY + BudgetYTDPY - BudgetExpYTDPY
        ElseIf (Fields("GroupSeq").Value = 4) Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest
            NetIncomeBudget1.Value = TotalBudgetRevenueGP - TotalCostOfSalesBudget + TotalBudgetRevenue - TotalExpenseBudget - TotalInterestBudget
            NetMTDPY1.Value = RevenueMTDPYGP - CostOfSalesMTDPY + RevenueMTDPY - ExpenseMTDPY - InterestMTDPY
            NetMTDPYBudget1.Value = BudgetMTDPYGP - BudgetCostOfSalesMTDPY + BudgetMTDPY - BudgetExpMTDPY - BudgetInterestMTDPY
            NetYTDCY1.Value = RevenueYTDCYGP - CostOfSalesYTDCY + RevenueYTDCY - ExpenseYTDCY - InterestYTDCY
            NetYTDCYBudget1.Value = BudgetYTDCYGP - BudgetCostOfSalesYTDCY + BudgetYTDCY - BudgetExpYTDCY - BudgetInterestYTDCY
            NetYTDPY1.Value = RevenueYTDPYGP - CostOfSalesYTDPY + RevenueYTDPY - ExpenseYTDPY - InterestYTDPY
            NetYTDPYBudget1.Value = BudgetYTDPYGP - BudgetCostOfSalesYTDPY + BudgetYTDPY - BudgetExpYTDPY - BudgetInterestYTDPY
        ElseIf (Fields("GroupSeq").Value = 5) Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest - TotalTax
            NetIncomeBudget1.Value = TotalBudgetRevenueGP - TotalCostOfSalesBudget + TotalBudgetRevenue - TotalExpenseBudget - TotalInterestBudget - TotalTaxBudget
            NetMTDPY1.Value = RevenueMTDPYGP - CostOfSalesMTDPY + RevenueMTDPY - ExpenseMTDPY - InterestMTDPY - TaxMTDPY
            NetMTDPYBudget1.Value = BudgetMTDPYGP - BudgetCostOfSalesMTDPY + BudgetMTDPY - BudgetExpMTDPY - BudgetInterestMTDPY - BudgetTaxMTDPY
            NetYTDCY1.Value = RevenueYTDCYGP - CostOfSalesYTDCY + RevenueYTDCY - ExpenseYTDCY - InterestYTDCY - TaxYTDCY
            NetYTDCYBudget1.Value = BudgetYTDCYGP - BudgetCostOfSalesYTDCY + BudgetYTDCY - BudgetExpYTDCY - BudgetInterestYTDCY - BudgetTaxYTDCY
            NetYTDPY1.Value = RevenueYTDPYGP - CostOfSalesYTDPY + RevenueYTDPY - ExpenseYTDPY - InterestYTDPY - TaxYTDPY
            NetYTDPYBudget1.Value = BudgetYTDPYGP - BudgetCostOfSalesYTDPY + BudgetYTDPY - BudgetExpYTDPY - BudgetInterestYTDPY - BudgetTaxYTDPY
        Else
            NetIncome1.Value = 0
            NetIncomeBudget1.Value = 0
            NetMTDPY1.Value = 0
            NetMTDPYBudget1.Value = 0
            NetYTDCY1.Value = 0
            NetYTDCYBudget1.Value = 0
            NetYTDPY1.Value = 0
            NetYTDPYBudget1.Value = 0
        End If

    End Sub

    ''' <summary>
    ''' Runs once before any section is formatted, so the chosen format holds for the whole run. The
    ''' same choice covers detail, group-sum and subtotal controls, keeping every column consistent.
    ''' </summary>
    Private Sub arBudgetIncomeF_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only a DecimalPlaces value of exactly 2 selects two decimals; any other value, including
        ' 0 or 3, falls to whole numbers.
        If (DecimalPlaces.Value = 2) Then
            Me.Balance1.OutputFormat = "#,##0.00"
            Me.Budget2.OutputFormat = "#,##0.00"
            Me.BalanceLY1.OutputFormat = "#,##0.00"
            Me.BudgetLY1.OutputFormat = "#,##0.00"
            Me.BalanceYTD1.OutputFormat = "#,##0.00"
            Me.BudgetYTD1.OutputFormat = "#,##0.00"
            Me.BalanceYTDLY1.OutputFormat = "#,##0.00"
            Me.BudgetYTDLY1.OutputFormat = "#,##0.00"
            Me.SumofBalance1.OutputFormat = "#,##0.00"
            Me.SumofBudget1.OutputFormat = "#,##0.00"
            Me.SumofBalanceLY1.OutputFormat = "#,##0.00"
            Me.SumofBudgetLY1.OutputFormat = "#,##0.00"
            Me.SumofBalanceYTD1.OutputFormat = "#,##0.00"
            Me.SumofBudgetYTD1.OutputFormat = "#,##0.00"
            Me.SumofBalanceYTDLY1.OutputFormat = "#,##0.00"
            Me.SumofBudgetYTDLY1.OutputFormat = "#,##0.00"
            Me.NetIncome1.OutputFormat = "#,##0.00"
            Me.NetIncomeBudget1.OutputFormat = "#,##0.00"
            Me.NetMTDPY1.OutputFormat = "#,##0.00"
            Me.NetMTDPYBudget1.OutputFormat = "#,##0.00"
            Me.NetYTDCY1.OutputFormat = "#,##0.00"
            Me.NetYTDCYBudget1.OutputFormat = "#,##0.00"
            Me.NetYTDPY1.OutputFormat = "#,##0.00"
            Me.NetYTDPYBudget1.OutputFormat = "#,##0.00"
        Else
            ' Whole-number format rounds for display only: 1234.56 shows as "1,235", while the
            ' running totals keep full precision.
            Me.Balance1.OutputFormat = "#,##0"
            Me.Budget2.OutputFormat = "#,##0"
            Me.BalanceLY1.OutputFormat = "#,##0"
            Me.BudgetLY1.OutputFormat = "#,##0"
            Me.BalanceYTD1.OutputFormat = "#,##0"
            Me.BudgetYTD1.OutputFormat = "#,##0"
            Me.BalanceYTDLY1.OutputFormat = "#,##0"
            Me.BudgetYTDLY1.OutputFormat = "#,##0"
            Me.SumofBalance1.OutputFormat = "#,##0"
            Me.SumofBudget1.OutputFormat = "#,##0"
            Me.SumofBalanceLY1.OutputFormat = "#,##0"
            Me.SumofBudgetLY1.OutputFormat = "#,##0"
            Me.SumofBalanceYTD1.OutputFormat = "#,##0"
            Me.SumofBudgetYTD1.OutputFormat = "#,##0"
            Me.SumofBalanceYTDLY1.OutputFormat = "#,##0"
            Me.SumofBudgetYTDLY1.OutputFormat = "#,##0"
            Me.NetIncome1.OutputFormat = "#,##0"
            Me.NetIncomeBudget1.OutputFormat = "#,##0"
            Me.NetMTDPY1.OutputFormat = "#,##0"
            Me.NetMTDPYBudget1.OutputFormat = "#,##0"
            Me.NetYTDCY1.OutputFormat = "#,##0"
            Me.NetYTDCYBudget1.OutputFormat = "#,##0"
            Me.NetYTDPY1.OutputFormat = "#,##0"
            Me.NetYTDPYBudget1.OutputFormat = "#,##0"
        End If
    End Sub

#End Region

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
