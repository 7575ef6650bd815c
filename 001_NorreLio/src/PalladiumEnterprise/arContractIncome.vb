' An ActiveReports section report that lays out an income statement, setting each GL row's actual
' balance beside its budget with a variance percentage, under group captions and profit subtotals.
' ReportStart picks the number format once. Each detail row's Format (Section3) adds Balance and
' Budget into running totals kept in class fields, chosen by GroupSeq. GroupFooterSection2 then
' combines those totals into cumulative profit lines. The totals are never reset in this class, so
' each profit line counts only rows of lower or equal GroupSeq that were formatted before its
' footer.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Extensibility.Rendering

Namespace NorreLio.PalladiumEnterprise
Public Class arContractIncome


    ''' <summary>
    ''' Running actual totals filled by Section3_Format, keyed by GroupSeq: 0 revenue feeding gross
    ''' profit, 1 cost of sales, 2 further revenue, 3 expense, 4 interest, 5 tax.
    ''' </summary>
    Dim TotalRevenueGP As Decimal = 0 'Gross Profit
    Dim TotalRevenue As Decimal = 0
    Dim TotalExpense As Decimal = 0
    Dim TotalCostOfSales As Decimal = 0
    Dim TotalInterest As Decimal = 0
    Dim TotalTax As Decimal = 0

    ''' <summary>
    ''' Budget counterparts of the totals above, with the same GroupSeq mapping and filled in the
    ''' same handler.
    ''' </summary>
    Dim TotalRevenueGPBudget As Decimal = 0 'Gross Profit
    Dim TotalRevenueBudget As Decimal = 0
    Dim TotalExpenseBudget As Decimal = 0
    Dim TotalCostOfSalesBudget As Decimal = 0
    Dim TotalInterestBudget As Decimal = 0
    Dim TotalTaxBudget As Decimal = 0
    Dim dataAccess As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' GroupSeq 1, 4 and 5 take their captions before Type is looked at. Only the remaining rows
    ''' are labelled by Type, so a Type 5 row with GroupSeq 4 is captioned INTEREST, not EXPENSE.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Text = "COST OF SALES"
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Text = "INTEREST"
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupTypeDesc1.Text = "TAX"
        Else
            If Me.Fields("Type").Value = 1 Then 'Assets
                GroupTypeDesc1.Text = "ASSETS"
            ElseIf Me.Fields("Type").Value = 2 Then 'Liabilities
                GroupTypeDesc1.Text = "LIABILITIES"
            ElseIf Me.Fields("Type").Value = 3 Then 'Equity
                GroupTypeDesc1.Text = "EQUITY"
            ElseIf Me.Fields("Type").Value = 4 And Me.Fields("GroupSeq").Value = 0 Then 'Revenue
                GroupTypeDesc1.Value = "REVENUE"
            ElseIf Me.Fields("Type").Value = 4 Then 'Revenue
                GroupTypeDesc1.Value = "OTHER INCOME"
            ElseIf Me.Fields("Type").Value = 5 Then 'Expense
                GroupTypeDesc1.Text = "EXPENSE"
            Else
                GroupTypeDesc1.Text = "UNKNOWN"
            End If
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' GroupCode 2 shows the Balance2/Budget1 pair, and GroupCode 1 shows the Balance1/Budget2
        ' pair. Any other code hides all four boxes, but the row still adds to the totals below.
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

        ' Adds this row to the running totals that GroupFooterSection2 reads. A GroupSeq outside 0
        ' to 5 adds nothing to any profit line.
        If Me.Fields("GroupSeq").Value = 0 Then
            Me.TotalRevenueGP += Me.Fields("Balance").Value
            Me.TotalRevenueGPBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 1 Then
            Me.TotalCostOfSales += Me.Fields("Balance").Value
            Me.TotalCostOfSalesBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 2 Then
            Me.TotalRevenue += Me.Fields("Balance").Value
            Me.TotalRevenueBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            Me.TotalExpense += Me.Fields("Balance").Value
            Me.TotalExpenseBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            Me.TotalInterest += Me.Fields("Balance").Value
            Me.TotalInterestBudget += Me.Fields("Budget").Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            Me.TotalTax += Me.Fields("Balance").Value
            Me.TotalTaxBudget += Me.Fields("Budget").Value
        End If


        ' Both balance boxes carry the same link text, the GL number and the description joined by
        ' a semicolon. GL 4000 with description Sales gives "4000;Sales".
        Balance1.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value
        Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value

        ' Variance percentage against budget. Balance 120 with Budget 100 gives (20 / 100) * 100 =
        ' 20. A zero budget shows 0 instead of dividing by zero.
        If Me.Fields("Budget").Value <> 0 Then
            VarPct1.Value = ((Me.Fields("Balance").Value - Me.Fields("Budget").Value) / Me.Fields("Budget").Value) * 100
        Else
            VarPct1.Value = 0D
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Reuses the caption that GroupHeaderSection1_Format wrote for this group, so "COST OF
        ' SALES" becomes "TOTAL COST OF SALES".
        GroupTypeTotal1.Text = "TOTAL " + GroupTypeDesc1.Text

        ' Works from the group summary boxes Grouptotal1 and GroupTotalBudget1, with the same
        ' zero-budget rule as the detail rows.
        VarianceGT1.Value = Me.Grouptotal1.Value - Me.GroupTotalBudget1.Value
        If Me.GroupTotalBudget1.Value <> 0 Then
            VarPctGT1.Value = ((Me.Grouptotal1.Value - Me.GroupTotalBudget1.Value) / Me.GroupTotalBudget1.Value) * 100
        Else
            VarPctGT1.Value = 0D
        End If

    End Sub

    ''' <summary>
    ''' Each profit line builds on the one before it, using the running totals. With GP revenue 1000
    ''' and cost of sales 400, GroupSeq 1 shows 600. Adding revenue 50 and expense 300, GroupSeq 3
    ''' shows 600 + 50 - 300 = 350. Interest and then tax are subtracted at GroupSeq 4 and 5.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
        If Me.Fields("GroupSeq").Value = 1 Then 'Gross Profit
            NetIncome1.Value = Me.TotalRevenueGP - Me.TotalCostOfSales
            NetIncomeBudget1.Value = Me.TotalRevenueGPBudget - Me.TotalCostOfSalesBudget
        ElseIf Me.Fields("GroupSeq").Value = 3 Then 'Operating Profit
            NetIncome1.Value = Me.TotalRevenueGP - Me.TotalCostOfSales + Me.TotalRevenue - Me.TotalExpense
            NetIncomeBudget1.Value = Me.TotalRevenueGPBudget - Me.TotalCostOfSalesBudget + Me.TotalRevenueBudget - Me.TotalExpenseBudget
        ElseIf Me.Fields("GroupSeq").Value = 4 Then 'Profit before tax
            NetIncome1.Value = Me.TotalRevenueGP - Me.TotalCostOfSales + Me.TotalRevenue - Me.TotalExpense - Me.TotalInterest
            NetIncomeBudget1.Value = Me.TotalRevenueGPBudget - Me.TotalCostOfSalesBudget + Me.TotalRevenueBudget - Me.TotalExpenseBudget - Me.TotalInterestBudget
        ElseIf Me.Fields("GroupSeq").Value = 5 Then 'Profit after tax
            NetIncome1.Value = Me.TotalRevenueGP - Me.TotalCostOfSales + Me.TotalRevenue - Me.TotalExpense - Me.TotalInterest - Me.TotalTax
            NetIncomeBudget1.Value = Me.TotalRevenueGPBudget - Me.TotalCostOfSalesBudget + Me.TotalRevenueBudget - Me.TotalExpenseBudget - Me.TotalInterestBudget - Me.TotalTaxBudget
        Else
            ' GroupSeq 0 and 2 have no profit line of their own. Their footer gets zeros, and
            ' GroupHeaderSection2 hides it for GroupSeq 0.
            NetIncome1.Value = 0
            NetIncomeBudget1.Value = 0
        End If
        ' Net variance is actual minus budget. The percentage falls back to 0 when the budgeted
        ' net is zero.
        VarianceNET1.Value = NetIncome1.Value - NetIncomeBudget1.Value
        If NetIncomeBudget1.Value <> 0D Then
            VarPctNET1.Value = ((NetIncome1.Value - NetIncomeBudget1.Value) / NetIncomeBudget1.Value) * 100
        Else
            VarPctNET1.Value = 0
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format
        ' The captions come from the report controls GrossProfit, OperatingProfit, ProfitBeforeTax
        ' and ProfitAfterTax. They follow the same GroupSeq mapping as the net figures in
        ' GroupFooterSection2.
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
        ' Only GroupSeq 0 hides the profit footer. GroupSeq 2 keeps it visible with an empty
        ' caption and the zero values set in GroupFooterSection2_Format.
        If Me.Fields("GroupSeq").Value = 0 Then
            Me.GroupFooterSection2.Visible = False
        Else
            Me.GroupFooterSection2.Visible = True
        End If
    End Sub

    Private Sub arContractIncome_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Runs once before any section is formatted. A DecimalPlaces value of exactly 2 gives two
        ' decimals, and any other value, such as 0 or 3, falls to whole numbers: 1234.5 shows as
        ' "1,234.50" or "1,235".
        If CDbl(DecimalPlaces.Value) = 2 Then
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

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
