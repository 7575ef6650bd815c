' Replaces zero totals with a dash in two summary sections of the project actual-versus-budget
' report. The Format handlers compare each summary text box's value with zero just before the
' section is laid out and, on a match, overwrite only the displayed text. The underlying value is
' left alone. Each handler runs again for every instance of its section, so one group's dashes
' never carry over to the next.
Imports GrapeCity.ActiveReports
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Covers the twelve controls ending in 1, grouped as cost and revenue, each with actual,
    ''' budget and variance, in quantity and value. For example, a group whose budgeted revenue
    ''' quantity sums to 0 prints "-" there, while a total of 40 keeps its normal formatting.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Each test stands alone, so a single footer can mix dashes and numbers.
        If Me.SumofCostQty1.Value = 0 Then Me.SumofCostQty1.Text = "-"
        If Me.SumofCostValue1.Value = 0 Then Me.SumofCostValue1.Text = "-"

        If Me.SumofCostBudgetQty1.Value = 0 Then Me.SumofCostBudgetQty1.Text = "-"
        If Me.SumofCostBudgetValue1.Value = 0 Then Me.SumofCostBudgetValue1.Text = "-"

        If Me.SumofCostVarianceQty1.Value = 0 Then Me.SumofCostVarianceQty1.Text = "-"
        If Me.SumofCostVarianceValue1.Value = 0 Then Me.SumofCostVarianceValue1.Text = "-"

        If Me.SumofRevenueQty1.Value = 0 Then Me.SumofRevenueQty1.Text = "-"
        If Me.SumofRevenueValue1.Value = 0 Then Me.SumofRevenueValue1.Text = "-"

        If Me.SumofRevenueBudgetQty1.Value = 0 Then Me.SumofRevenueBudgetQty1.Text = "-"
        If Me.SumofRevenueBudgetValue1.Value = 0 Then Me.SumofRevenueBudgetValue1.Text = "-"

        If Me.SumofRevenueVarianceQty1.Value = 0 Then Me.SumofRevenueVarianceQty1.Text = "-"
        If Me.SumofRevenueVarianceValue1.Value = 0 Then Me.SumofRevenueVarianceValue1.Text = "-"
    End Sub

    ''' <summary>
    ''' Applies the same zero-to-dash rule to the twelve matching controls ending in 2.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        If Me.SumofCostQty2.Value = 0 Then Me.SumofCostQty2.Text = "-"
        If Me.SumofCostValue2.Value = 0 Then Me.SumofCostValue2.Text = "-"

        If Me.SumofCostBudgetQty2.Value = 0 Then Me.SumofCostBudgetQty2.Text = "-"
        If Me.SumofCostBudgetValue2.Value = 0 Then Me.SumofCostBudgetValue2.Text = "-"

        If Me.SumofCostVarianceQty2.Value = 0 Then Me.SumofCostVarianceQty2.Text = "-"
        If Me.SumofCostVarianceValue2.Value = 0 Then Me.SumofCostVarianceValue2.Text = "-"

        If Me.SumofRevenueQty2.Value = 0 Then Me.SumofRevenueQty2.Text = "-"
        If Me.SumofRevenueValue2.Value = 0 Then Me.SumofRevenueValue2.Text = "-"

        If Me.SumofRevenueBudgetQty2.Value = 0 Then Me.SumofRevenueBudgetQty2.Text = "-"
        If Me.SumofRevenueBudgetValue2.Value = 0 Then Me.SumofRevenueBudgetValue2.Text = "-"

        If Me.SumofRevenueVarianceQty2.Value = 0 Then Me.SumofRevenueVarianceQty2.Text = "-"
        If Me.SumofRevenueVarianceValue2.Value = 0 Then Me.SumofRevenueVarianceValue2.Text = "-"
    End Sub
End Class
End Namespace
