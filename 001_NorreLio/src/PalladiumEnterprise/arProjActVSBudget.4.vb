' Formats one section of a project actual-versus-budget report each time that section is laid out.
' Six quantity boxes get values from the current record's CostQty, RevenueQty and BudgetQty
' fields, and from the differences between them. Each value is rounded to the fewest decimals,
' from 0 to 3, that still equal the raw value exactly. After that, each of twelve quantity and
' value boxes whose value is zero shows "-" instead of a number.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Runs on Section3's Format event. It reads the raw Fields values, not values already shown in
    ''' the controls, so each record is formatted on its own.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Tries 0, then 1, then 2 decimals and keeps the first rounding that loses nothing,
        ' otherwise falls back to 3 decimals. For example, 2.5 rounds to 2 at 0 decimals (to
        ' even), which is not equal, then to 2.5 at 1 decimal, so it shows 2.5. And 1.23456
        ' matches none of these and shows 1.235.
        If Math.Round(Fields.Item("CostQty").Value, 0) = Fields.Item("CostQty").Value Then
            Me.CostQty1.Value = Math.Round(Fields.Item("CostQty").Value, 0)
        ElseIf Math.Round(Fields.Item("CostQty").Value, 1) = Fields.Item("CostQty").Value Then
            Me.CostQty1.Value = Math.Round(Fields.Item("CostQty").Value, 1)
        ElseIf Math.Round(Fields.Item("CostQty").Value, 2) = Fields.Item("CostQty").Value Then
            Me.CostQty1.Value = Math.Round(Fields.Item("CostQty").Value, 2)
        Else
            Me.CostQty1.Value = Math.Round(Fields.Item("CostQty").Value, 3)
        End If

        ' The same decimal ladder as CostQty, applied to BudgetQty.
        If Math.Round(Fields.Item("BudgetQty").Value, 0) = Fields.Item("BudgetQty").Value Then
            Me.CostBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 0)
        ElseIf Math.Round(Fields.Item("BudgetQty").Value, 1) = Fields.Item("BudgetQty").Value Then
            Me.CostBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 1)
        ElseIf Math.Round(Fields.Item("BudgetQty").Value, 2) = Fields.Item("BudgetQty").Value Then
            Me.CostBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 2)
        Else
            Me.CostBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 3)
        End If

        ' The variance is taken from the unrounded fields, not from the rounded boxes above. For
        ' example, CostQty 10 minus BudgetQty 7.25 gives 2.75. That is 3 at 0 decimals and 2.8 at
        ' 1 decimal, both unequal, so the 2-decimal step gives 2.75.
        If Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 0) = Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value Then
            Me.CostVarianceQty1.Value = Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 0)
        ElseIf Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 1) = Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value Then
            Me.CostVarianceQty1.Value = Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 1)
        ElseIf Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 2) = Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value Then
            Me.CostVarianceQty1.Value = Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 2)
        Else
            Me.CostVarianceQty1.Value = Math.Round(Fields.Item("CostQty").Value - Fields.Item("BudgetQty").Value, 3)
        End If

        ' Revenue quantity uses the same ladder as the cost quantity.
        If Math.Round(Fields.Item("RevenueQty").Value, 0) = Fields.Item("RevenueQty").Value Then
            Me.RevenueQty1.Value = Math.Round(Fields.Item("RevenueQty").Value, 0)
        ElseIf Math.Round(Fields.Item("RevenueQty").Value, 1) = Fields.Item("RevenueQty").Value Then
            Me.RevenueQty1.Value = Math.Round(Fields.Item("RevenueQty").Value, 1)
        ElseIf Math.Round(Fields.Item("RevenueQty").Value, 2) = Fields.Item("RevenueQty").Value Then
            Me.RevenueQty1.Value = Math.Round(Fields.Item("RevenueQty").Value, 2)
        Else
            Me.RevenueQty1.Value = Math.Round(Fields.Item("RevenueQty").Value, 3)
        End If

        ' Fed from the same BudgetQty field as CostBudgetQty1, so both budget quantity boxes end
        ' up with the same figure.
        If Math.Round(Fields.Item("BudgetQty").Value, 0) = Fields.Item("BudgetQty").Value Then
            Me.RevenueBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 0)
        ElseIf Math.Round(Fields.Item("BudgetQty").Value, 1) = Fields.Item("BudgetQty").Value Then
            Me.RevenueBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 1)
        ElseIf Math.Round(Fields.Item("BudgetQty").Value, 2) = Fields.Item("BudgetQty").Value Then
            Me.RevenueBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 2)
        Else
            Me.RevenueBudgetQty1.Value = Math.Round(Fields.Item("BudgetQty").Value, 3)
        End If

        ' Like the cost variance, but it subtracts BudgetQty from RevenueQty.
        If Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 0) = Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value Then
            Me.RevenueVarianceQty1.Value = Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 0)
        ElseIf Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 1) = Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value Then
            Me.RevenueVarianceQty1.Value = Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 1)
        ElseIf Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 2) = Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value Then
            Me.RevenueVarianceQty1.Value = Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 2)
        Else
            Me.RevenueVarianceQty1.Value = Math.Round(Fields.Item("RevenueQty").Value - Fields.Item("BudgetQty").Value, 3)
        End If
        ' The dash checks come after all rounding, so a quantity that rounds to zero also shows
        ' "-". For example, 0.0004 becomes 0 at 3 decimals and is dashed.
        If Me.CostQty1.Value = 0 Then
            Me.CostQty1.Text = "-"
        End If

        ' The value boxes are not assigned in this handler, so these checks test whatever value
        ' they already hold when Format runs.
        If Me.CostValue1.Value = 0 Then
            Me.CostValue1.Text = "-"
        End If

        If Me.CostBudgetQty1.Value = 0 Then
            Me.CostBudgetQty1.Text = "-"
        End If

        If Me.CostBudgetValue1.Value = 0 Then
            Me.CostBudgetValue1.Text = "-"
        End If

        If Me.CostVarianceQty1.Value = 0 Then
            Me.CostVarianceQty1.Text = "-"
        End If

        If Me.CostVarianceValue1.Value = 0 Then
            Me.CostVarianceValue1.Text = "-"
        End If

        If Me.RevenueQty1.Value = 0 Then
            Me.RevenueQty1.Text = "-"
        End If

        If Me.RevenueValue1.Value = 0 Then
            Me.RevenueValue1.Text = "-"
        End If

        If Me.RevenueBudgetQty1.Value = 0 Then
            Me.RevenueBudgetQty1.Text = "-"
        End If

        If Me.RevenueBudgetValue1.Value = 0 Then
            Me.RevenueBudgetValue1.Text = "-"
        End If

        If Me.RevenueVarianceQty1.Value = 0 Then
            Me.RevenueVarianceQty1.Text = "-"
        End If

        ' Each box is checked on its own, so a zero quantity can show "-" beside a nonzero value.
        If Me.RevenueVarianceValue1.Value = 0 Then
            Me.RevenueVarianceValue1.Text = "-"
        End If

    End Sub

End Class
End Namespace
