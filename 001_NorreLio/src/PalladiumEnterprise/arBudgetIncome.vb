' Formats a budget-versus-actual income report through the Format events of its sections, with
' each handler running as its section is laid out. ReportStart first picks two-decimal or
' whole-number formats for the amount boxes. Each detail row chooses which balance/budget column
' pair is visible from GroupCode, adds its Balance and Budget to the running totals for its
' GroupSeq and computes its own variance percentage. Group headers and footers label each group,
' show its total against budget, and combine the running totals into cumulative profit lines.
' Those figures are right only if the rows of earlier GroupSeq values are formatted before a later
' group's footer.
Imports System.Drawing.Printing



Namespace NorreLio.PalladiumEnterprise
Partial Public Class arBudgetIncome
    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' GroupSeq 1, 4 and 5 are tested before Type, so those groups get their own label whatever
    ''' their Type. Only the remaining groups are labelled by Type; Type 4 is split by GroupSeq, as
    ''' the next branches show.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Text = "COST OF SALES"
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Text = "INTEREST"
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupTypeDesc1.Text = "TAX"
        ElseIf Me.Fields("Type").Value = 1 Then
            GroupTypeDesc1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupTypeDesc1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupTypeDesc1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 And Me.Fields("GroupSeq").Value = 0 Then
            GroupTypeDesc1.Value = "REVENUE"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupTypeDesc1.Value = "OTHER INCOME"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupTypeDesc1.Text = "EXPENSE"
        Else
            GroupTypeDesc1.Text = "UNKNOWN"
        End If
    End Sub
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' GroupCode 2 shows the Balance2/Budget1 pair and GroupCode 1 shows the Balance1/Budget2
        ' pair. For any other GroupCode, both pairs are hidden.
        If Me.Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            Budget1.Visible = False
        Else
            Balance2.Visible = True
            Budget1.Visible = True
        End If

        If Me.Fields("GroupCode").Value = 5 Then
            Balance1.Style = "font-weight: bold; text-align: right;"
            Budget2.Style = "font-weight: bold; text-align: right;"
        Else
            Balance1.Style = "font-weight: normal; text-align: right;"
            Budget2.Style = "font-weight: normal; text-align: right;"
        End If

        If Me.Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
            Budget2.Visible = False
        Else
            Balance1.Visible = True
            Budget2.Visible = True
        End If

        ' Running totals are keyed by GroupSeq 0 to 5, and any other value adds nothing. The
        ' totals are never reset in this class, so they keep growing for the whole report run.
        If Me.Fields("GroupSeq").Value = 0 Then
            TotalRevenueGP += Me.Fields("Balance").Value
            TotalRevenueGPBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales += Me.Fields("Balance").Value
            TotalCostOfSalesBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 2 Then
            TotalRevenue += Me.Fields("Balance").Value
            TotalRevenueBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            TotalExpense += Me.Fields("Balance").Value
            TotalExpenseBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            TotalInterest += Me.Fields("Balance").Value
            TotalInterestBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            TotalTax += Me.Fields("Balance").Value
            TotalTaxBudget += Me.Fields("Budget").Value
        End If

        ' The link text joins the account number and description with a semicolon, for example
        ' "4000;Sales".
        Balance1.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value

        Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value

        ' A zero budget would divide by zero, so it shows 0 instead. Example: Balance 120 and
        ' Budget 100 give (120 - 100) / 100 * 100 = 20.
        If Me.Fields("Budget").Value <> 0 Then
            VarPct1.Value = ((Me.Fields("Balance").Value - Me.Fields("Budget").Value) / Me.Fields("Budget").Value) * 100
        Else
            VarPct1.Value = 0D
        End If

    End Sub
    ''' <summary>
    ''' The label reuses the text the group header set, so "EXPENSE" becomes "TOTAL EXPENSE". The
    ''' percentage uses the same zero-budget guard as the detail rows.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        GroupTypeTotal1.Text = "TOTAL " + GroupTypeDesc1.Text
        VarianceGT1.Value = Grouptotal1.Value - GroupTotalBudget1.Value
        If GroupTotalBudget1.Value <> 0 Then
            VarPctGT1.Value = ((Grouptotal1.Value - GroupTotalBudget1.Value) / GroupTotalBudget1.Value) * 100
        Else
            VarPctGT1.Value = 0D
        End If
    End Sub

    ''' <summary>
    ''' Builds the profit figure step by step from the running totals. GroupSeq 1 gives RevenueGP -
    ''' CostOfSales, GroupSeq 3 adds Revenue - Expense, GroupSeq 4 subtracts Interest and GroupSeq 5
    ''' subtracts Tax. Example: 1000 - 400 + 50 - 300 = 350 at GroupSeq 3. Any other GroupSeq shows
    ''' zero.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If Me.Fields("GroupSeq").Value = 1 Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales
            NetIncomeBudget1.Value = TotalRevenueGPBudget - TotalCostOfSalesBudget
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense
            NetIncomeBudget1.Value = TotalRevenueGPBudget - TotalCostOfSalesBudget + TotalRevenueBudget - TotalExpenseBudget
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest
            NetIncomeBudget1.Value = TotalRevenueGPBudget - TotalCostOfSalesBudget + TotalRevenueBudget - TotalExpenseBudget - TotalInterestBudget
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            NetIncome1.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest - TotalTax
            NetIncomeBudget1.Value = TotalRevenueGPBudget - TotalCostOfSalesBudget + TotalRevenueBudget - TotalExpenseBudget - TotalInterestBudget - TotalTaxBudget
        Else
            NetIncome1.Value = 0
            NetIncomeBudget1.Value = 0
        End If

        ' The net variance and its percentage follow the same pattern as the group footer, with a
        ' zero net budget giving 0 percent.
        VarianceNET1.Value = NetIncome1.Value - NetIncomeBudget1.Value
        If NetIncomeBudget1.Value <> 0D Then
            VarPctNET1.Value = ((NetIncome1.Value - NetIncomeBudget1.Value) / NetIncomeBudget1.Value) * 100
        Else
            VarPctNET1.Value = 0
        End If


    End Sub

    ''' <summary>
    ''' The caption comes from the value of one of the GrossProfit, OperatingProfit, ProfitBeforeTax
    ''' or ProfitAfterTax controls, matched to the same GroupSeq values that GroupFooterSection2
    ''' computes for.
    ''' </summary>
    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqDesc1.Text = GrossProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqDesc1.Text = OperatingProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqDesc1.Text = ProfitBeforeTax.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqDesc1.Text = ProfitAfterTax.Value
        Else
            GroupSeqDesc1.Text = ""
        End If
        ' The GroupSeq 0 group has no profit figure, so its footer is hidden. GroupSeq 2 stays
        ' visible even though its net values are zero.
        If Me.Fields("GroupSeq").Value = 0 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs before any section formats, so every amount box already has its format when values are
    ''' written. A DecimalPlaces value of 2 gives two decimals, and any other value gives whole
    ''' numbers. The percentage boxes are not changed here.
    ''' </summary>
    Private Sub arBudgetIncome_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        If DecimalPlaces.Value = 2 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            Budget1.OutputFormat = "#,##0.00"
            Budget2.OutputFormat = "#,##0.00"
            Variance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            GroupTotalBudget1.OutputFormat = "#,##0.00"
            VarianceGT1.OutputFormat = "#,##0.00"
            NetIncome1.OutputFormat = "#,##0.00"
            NetIncomeBudget1.OutputFormat = "#,##0.00"
            VarianceNET1.OutputFormat = "#,##0.00"
        Else
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            Budget1.OutputFormat = "#,##0"
            Budget2.OutputFormat = "#,##0"
            Variance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            GroupTotalBudget1.OutputFormat = "#,##0"
            VarianceGT1.OutputFormat = "#,##0"
            NetIncome1.OutputFormat = "#,##0"
            NetIncomeBudget1.OutputFormat = "#,##0"
            VarianceNET1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub

    ''' <summary>
    ''' Actual-balance totals filled by Section3_Format and read by GroupFooterSection2_Format.
    ''' Their GroupSeq keys are 0 RevenueGP, 1 CostOfSales, 2 Revenue, 3 Expense, 4 Interest and 5
    ''' Tax, and they start at zero as Decimal fields.
    ''' </summary>
    Dim TotalRevenueGP As Decimal
    Dim TotalRevenue As Decimal
    Dim TotalExpense As Decimal
    Dim TotalCostOfSales As Decimal
    Dim TotalInterest As Decimal
    Dim TotalTax As Decimal

    ''' <summary>
    ''' Budget counterparts of the totals above, using the same GroupSeq keys and filled at the same
    ''' point.
    ''' </summary>
    Dim TotalRevenueGPBudget As Decimal
    Dim TotalRevenueBudget As Decimal
    Dim TotalExpenseBudget As Decimal
    Dim TotalCostOfSalesBudget As Decimal
    Dim TotalInterestBudget As Decimal
    Dim TotalTaxBudget As Decimal

End Class
End Namespace
