' Formats the figures of a point-of-sale variance report built with ActiveReports, in three
' places: detail rows, group footer totals and a second set of totals. The ReportStart handler
' runs before any section is laid out. It picks the number format for every cash, drops, cheque,
' gift coupon and total variance field from the shared PL_CurrencyDecimal setting. The section
' handlers then run as each section is produced, replacing any zero value with a dash so that
' empty amounts stand out from real ones.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arPOSVar
    ''' <summary>
    ''' Applies the format once, so every later row and total uses it. For example, 1234.56 shows as
    ''' "1,234.56" when PL_CurrencyDecimal is 2 and as "1,235" otherwise.
    ''' </summary>
    Private Sub arPOSVar_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        If PL_CurrencyDecimal = 2 Then
            SumofCash1.OutputFormat = "#,##0.00"
            SumofDrops1.OutputFormat = "#,##0.00"
            SumofCheque1.OutputFormat = "#,##0.00"
            SumofGiftCoupon1.OutputFormat = "#,##0.00"
            SumofTotalVariance1.OutputFormat = "#,##0.00"

            SumofCash2.OutputFormat = "#,##0.00"
            SumofDrops2.OutputFormat = "#,##0.00"
            SumofCheque2.OutputFormat = "#,##0.00"
            SumofGiftCoupon2.OutputFormat = "#,##0.00"
            SumofTotalVariance2.OutputFormat = "#,##0.00"

            Cash1.OutputFormat = "#,##0.00"
            Drops1.OutputFormat = "#,##0.00"
            Cheque1.OutputFormat = "#,##0.00"
            GiftCoupon1.OutputFormat = "#,##0.00"
            TotalVariance1.OutputFormat = "#,##0.00"
        Else
            Cash1.OutputFormat = "#,##0"
            Drops1.OutputFormat = "#,##0"
            Cheque1.OutputFormat = "#,##0"
            GiftCoupon1.OutputFormat = "#,##0"
            TotalVariance1.OutputFormat = "#,##0"

            SumofCash1.OutputFormat = "#,##0"
            SumofDrops1.OutputFormat = "#,##0"
            SumofCheque1.OutputFormat = "#,##0"
            SumofGiftCoupon1.OutputFormat = "#,##0"
            SumofTotalVariance1.OutputFormat = "#,##0"

            SumofCash2.OutputFormat = "#,##0"
            SumofDrops2.OutputFormat = "#,##0"
            SumofCheque2.OutputFormat = "#,##0"
            SumofGiftCoupon2.OutputFormat = "#,##0"
            SumofTotalVariance2.OutputFormat = "#,##0"
        End If
    End Sub
    ''' <summary>
    ''' Runs for each detail row. Only the displayed text changes to "-", and Value keeps its zero.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format
        If Cash1.Value = 0 Then
            Cash1.Text = "-"
        End If
        If Drops1.Value = 0 Then
            Drops1.Text = "-"
        End If
        If Cheque1.Value = 0 Then
            Cheque1.Text = "-"
        End If
        If GiftCoupon1.Value = 0 Then
            GiftCoupon1.Text = "-"
        End If
        If TotalVariance1.Value = 0 Then
            TotalVariance1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Applies the same zero-to-dash rule to the group totals each time a group footer is produced.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooterSection1.Format
        If SumofCash1.Value = 0 Then
            SumofCash1.Text = "-"
        End If
        If SumofDrops1.Value = 0 Then
            SumofDrops1.Text = "-"
        End If
        If SumofCheque1.Value = 0 Then
            SumofCheque1.Text = "-"
        End If
        If SumofGiftCoupon1.Value = 0 Then
            SumofGiftCoupon1.Text = "-"
        End If
        If SumofTotalVariance1.Value = 0 Then
            SumofTotalVariance1.Text = "-"
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.Format

    End Sub
    ''' <summary>
    ''' Applies the zero-to-dash rule to the second set of totals, in this section's BeforePrint
    ''' event rather than its Format event.
    ''' </summary>
    Private Sub Section4_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.BeforePrint
        If SumofCash2.Value = 0 Then
            SumofCash2.Text = "-"
        End If
        If SumofDrops2.Value = 0 Then
            SumofDrops2.Text = "-"
        End If
        If SumofCheque2.Value = 0 Then
            SumofCheque2.Text = "-"
        End If
        If SumofGiftCoupon2.Value = 0 Then
            SumofGiftCoupon2.Text = "-"
        End If
        If SumofTotalVariance2.Value = 0 Then
            SumofTotalVariance2.Text = "-"
        End If
    End Sub

End Class
End Namespace
