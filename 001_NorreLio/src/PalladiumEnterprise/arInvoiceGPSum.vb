' Builds a gross-profit report. At start it chooses two-decimal or whole-number formats. Each
' Section3 pass adds the row's GP to decSumGP and computes that row's margin. Section4 then shows
' that total and an overall margin.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvoiceGPSum
    ''' <summary>
    ''' Running GP total, added to by each Section3 pass and read by Section4.
    ''' </summary>
    Dim decSumGP As Decimal = 0


    Private Sub arInvoiceGPSum_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Any value other than 2 falls back to whole-number formats.
        If DecimalPlaces.Value = 2 Then
            Revenue1.OutputFormat = "#,##0.00"
            Cost1.OutputFormat = "#,##0.00"
            GP1.OutputFormat = "#,##0.00"
            Pct1.OutputFormat = "#,##0.00"
            SumofRevenue2.OutputFormat = "#,##0.00"
            SumofCost2.OutputFormat = "#,##0.00"
            SumofGP2.OutputFormat = "#,##0.00"
            GrandPct1.OutputFormat = "#,##0.00"
        Else
            Revenue1.OutputFormat = "#,##0"
            Cost1.OutputFormat = "#,##0"
            GP1.OutputFormat = "#,##0"
            Pct1.OutputFormat = "#,##0"
            SumofRevenue2.OutputFormat = "#,##0"
            SumofCost2.OutputFormat = "#,##0"
            SumofGP2.OutputFormat = "#,##0"
            GrandPct1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        decSumGP += GP1.Value
        If Fields("Revenue").Value <> 0 Then
            ' Margin as a percent of revenue: revenue 200 and cost 150 give (1 - 0.75) * 100 = 25.
            Pct1.Value = (1 - (Fields("Cost").Value / Fields("Revenue").Value)) * 100
        Else
            Pct1.Value = 0
        End If
        If Fields("Document").Value <> "" Then
            Revenue1.HyperLink = Fields("Document").Value
        Else
            ' Clearing the link keeps a row from showing the previous row's link.
            Revenue1.HyperLink = Nothing
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        SumofGP2.Value = decSumGP
        If SumofRevenue2.Value <> 0 Then
            ' The overall margin comes from summed cost and revenue, not from averaging row
            ' percentages.
            GrandPct1.Value = (1 - (SumofCost2.Value / SumofRevenue2.Value)) * 100
        Else
            GrandPct1.Value = 0
        End If
    End Sub

End Class
End Namespace
