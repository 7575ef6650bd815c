' Formats the figures of an ActiveReports sales report. At report start, the price and line-total
' formats are set from the currency-decimal setting. Each time Section3 formats, the quantity gets
' the fewest decimals, from 0 to 3, that show it exactly, and zero values display as a dash.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arInvSegSales

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tries 0, 1 and then 2 decimals in turn. For example, 2.5 fails at 0 decimals and matches
        ' at 1, so it shows "2.5". Finer values are rounded to 3 decimals.
        If Math.Round(Fields.Item("decQty").Value, 0) = Fields.Item("decQty").Value Then
            decQty1.OutputFormat = "#,##0"
            decQty1.Value = Math.Round(Fields.Item("decQty").Value, 0)
        ElseIf Math.Round(Fields.Item("decQty").Value, 1) = Fields.Item("decQty").Value Then
            decQty1.OutputFormat = "#,##0.0"
            decQty1.Value = Math.Round(Fields.Item("decQty").Value, 1)
        ElseIf Math.Round(Fields.Item("decQty").Value, 2) = Fields.Item("decQty").Value Then
            decQty1.OutputFormat = "#,##0.00"
            decQty1.Value = Math.Round(Fields.Item("decQty").Value, 2)
        Else
            decQty1.OutputFormat = "#,##0.000"
            decQty1.Value = Math.Round(Fields.Item("decQty").Value, 3)
        End If

        ' The dash replaces the text after a format has been chosen, so zeros show "-" whatever
        ' format was set.
        If decQty1.Value = 0 Then
            decQty1.Text = "-"
        End If
        If decUnitPrice1.Value = 0 Then
            decUnitPrice1.Text = "-"
        End If
        If decLineTotal1.Value = 0 Then
            decLineTotal1.Text = "-"
        End If


    End Sub

    Private Sub arInvSegSales_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of 2 gives two decimals. Any other setting shows whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            decLineTotal1.OutputFormat = "#,##0.00"
            decUnitPrice1.OutputFormat = "#,##0.00"
        Else
            decLineTotal1.OutputFormat = "#,##0"
            decUnitPrice1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
