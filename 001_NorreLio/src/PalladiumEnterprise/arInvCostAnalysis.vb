' Sets how the numbers in an inventory cost report are displayed when the report starts, and
' writes the header title each time the group header is formatted. PL_CurrencyDecimal is read once
' at report start and chooses between two-decimal and whole-number formats for the on-hand,
' unit-cost, value and total fields.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvCostAnalysis

    Private Sub arIncomeCostAnalysis_ReportStart(sender As System.Object, e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 selects decimals, so a field holding 1234.56 shows as
        ' "1,234.56".
        If PL_CurrencyDecimal = 2 Then
            Me.OnHand1.OutputFormat = "#,##0.00"
            Me.UnitCost1.OutputFormat = "#,##0.00"
            Me.Value1.OutputFormat = "#,##0.00"
            Me.UnitCost2.OutputFormat = "#,##0.00"
            Me.Value2.OutputFormat = "#,##0.00"
            Me.UnitCost3.OutputFormat = "#,##0.00"
            Me.Value3.OutputFormat = "#,##0.00"
            Me.sumOnHand.OutputFormat = "#,##0.00"
            Me.acUnitCostSum.OutputFormat = "#,##0.00"
            Me.acValueSum.OutputFormat = "#,##0.00"
            Me.lrcUnitCostSum.OutputFormat = "#,##0.00"
            Me.lrcValueSum.OutputFormat = "#,##0.00"
            Me.scUnitCostSum.OutputFormat = "#,##0.00"
            Me.scValueSum.OutputFormat = "#,##0.00"
            Me.totalOnHand.OutputFormat = "#,##0.00"
            Me.SumTotal1.OutputFormat = "#,##0.00"
            Me.SumTotal2.OutputFormat = "#,##0.00"
            Me.SumTotal3.OutputFormat = "#,##0.00"
        Else
            Me.OnHand1.OutputFormat = "#,##0"
            Me.UnitCost1.OutputFormat = "#,##0"
            Me.Value1.OutputFormat = "#,##0"
            Me.UnitCost2.OutputFormat = "#,##0"
            Me.Value2.OutputFormat = "#,##0"
            Me.UnitCost3.OutputFormat = "#,##0"
            Me.Value3.OutputFormat = "#,##0"
            Me.sumOnHand.OutputFormat = "#,##0"
            Me.acUnitCostSum.OutputFormat = "#,##0"
            Me.acValueSum.OutputFormat = "#,##0"
            Me.lrcUnitCostSum.OutputFormat = "#,##0"
            Me.lrcValueSum.OutputFormat = "#,##0"
            Me.scUnitCostSum.OutputFormat = "#,##0"
            Me.scValueSum.OutputFormat = "#,##0"
            Me.totalOnHand.OutputFormat = "#,##0"
            Me.SumTotal1.OutputFormat = "#,##0"
            Me.SumTotal2.OutputFormat = "#,##0"
            Me.SumTotal3.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub GroupHeader1_Format(sender As Object, e As System.EventArgs) Handles GroupHeader1.Format
        ' This runs on every format of the header, so the title shows the StartDate.Value current
        ' at that moment, turned into text by the & operator.
        Me.TextBox1.Text = "Inventory Cost Analysis Report As At " & Me.StartDate.Value
    End Sub

End Class
End Namespace
