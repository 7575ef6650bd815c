' Formats the detail rows of a sales summary report. At report start, the price and total columns
' get a format from the currency-decimals setting. Each row's quantity is then shown with the
' fewest decimals, from zero to three, that match it exactly, and zero values appear as a dash.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvSegSalesSum

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' The quantity is tested at 0, 1 and then 2 decimals. For example, 2.5 fails the
        ' whole-number test but passes the one-decimal test, so it shows as "2.5". Anything finer
        ' is rounded to three decimals.
        If Math.Round(Fields.Item("decQty").Value, 0) = Fields.Item("decQty").Value Then
            DecQty1.OutputFormat = "#,##0"
            DecQty1.Value = Math.Round(Fields.Item("decQty").Value, 0)
        Else
            If Math.Round(Fields.Item("decQty").Value, 1) = Fields.Item("decQty").Value Then
                DecQty1.OutputFormat = "#,##0.0"
                DecQty1.Value = Math.Round(Fields.Item("decQty").Value, 1)
            Else
                If Math.Round(Fields.Item("decQty").Value, 2) = Fields.Item("decQty").Value Then
                    DecQty1.OutputFormat = "#,##0.00"
                    DecQty1.Value = Math.Round(Fields.Item("decQty").Value, 2)
                Else
                    DecQty1.OutputFormat = "#,##0.000"
                    DecQty1.Value = Math.Round(Fields.Item("decQty").Value, 3)
                End If
            End If
        End If

        ' These checks run after the quantity has been formatted, so the dash replaces the text
        ' shown for zero values.
        If decQty1.Value = 0 Then decQty1.Text = "-"
        If decUnitPrice1.Value = 0 Then decUnitPrice1.Text = "-"
        If decLineTotal1.Value = 0 Then decLineTotal1.Text = "-"
    End Sub

    Private Sub arInvSegSalesSum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any setting other than 2, including 3, gives whole-number formats.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            decUnitPrice1.OutputFormat = "#,##0.00"
            decLineTotal1.OutputFormat = "#,##0.00"
        Else
            decUnitPrice1.OutputFormat = "#,##0"
            decLineTotal1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
