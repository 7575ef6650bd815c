' Builds an ActiveReports report that compares actual amounts with budget for each group. Each row
' handled by the Section3 format handler adds its Amount and Budget to revenue or expense running
' totals, chosen by its Type. The first group header zeroes those totals, and the matching footer
' prints actual and budget profit from them. Number formats are picked once at report start from
' DecimalPlaces.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arCentersCompare

    ''' <summary>
    ''' Running totals shared by the handlers; they are only valid between a GroupHeaderSection1
    ''' reset and its footer.
    ''' </summary>
    Dim Revenue As Decimal = 0.0
    Dim Expense As Decimal = 0.0
    Dim BudgetRevenue As Decimal = 0.0
    Dim BudgetExpense As Decimal = 0.0

    Private Sub GroupHeaderSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' Only Type 4 is labelled REVENUE; any other value, not just 5, shows EXPENSE.
        GroupNameType1.Text = IIf(Me.Fields("Type").Value = 4, "REVENUE", "EXPENSE")
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Resetting here keeps each outer group's profit from carrying totals over from the group
        ' before it.
        Revenue = 0.0
        Expense = 0.0
        BudgetRevenue = 0.0
        BudgetExpense = 0.0
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Rows whose Type is neither 4 nor 5 fall through and count toward neither total.
        Select Case Me.Fields("Type").Value
            Case 4
                Revenue += Me.Fields("Amount").Value
                BudgetRevenue += Me.Fields("Budget").Value
            Case 5
                Expense += Me.Fields("Amount").Value
                BudgetExpense += Me.Fields("Budget").Value
        End Select
        ' Puts the account and its description into the hyperlink, separated by a semicolon.
        Amount1.HyperLink = Me.Fields("Account").Value + ";" + Me.Fields("AcctDesc").Value
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' For example, revenue 1,000 and expense 750 give a profit of 250.
        Profit1.Value = Revenue - Expense
        BudgetProfit1.Value = BudgetRevenue - BudgetExpense
    End Sub

    Private Sub arCentersCompare_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only a value of exactly 2 gives two decimals; any other value shows whole numbers.
        If Me.DecimalPlaces.Value = 2 Then
            Me.Amount1.OutputFormat = "#,##0.00"
            Me.Budget1.OutputFormat = "#,##0.00"
            Me.Profit1.OutputFormat = "#,##0.00"
            Me.BudgetProfit1.OutputFormat = "#,##0.00"
            Me.SumofAmount1.OutputFormat = "#,##0.00"
            Me.SumofBudget1.OutputFormat = "#,##0.00"
        Else
            Me.Amount1.OutputFormat = "#,##0"
            Me.Budget1.OutputFormat = "#,##0"
            Me.Profit1.OutputFormat = "#,##0"
            Me.BudgetProfit1.OutputFormat = "#,##0"
            Me.SumofAmount1.OutputFormat = "#,##0"
            Me.SumofBudget1.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
