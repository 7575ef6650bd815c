' Formats a financial statement preview as ActiveReports event handlers. Group headers get
' captions from GroupSeq and Type. Each detail row shows or hides its balance columns and adds its
' Balance and decSumDebit into one pair of twelve running-total fields. The GroupSeq footer turns
' those totals into cumulative profit lines. Section1's Format zeroes the totals, and ReportStart
' chooses number formats from DecimalPlaces before any section is formatted.
Imports System.Windows.Forms
Imports Palladium.Common
Imports System
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arFinancialPreview

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format

        ' GroupSeq tests come before Type tests, so a row with GroupSeq 4 shows INTEREST whatever
        ' its Type is.
        If Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Value = "COST OF SALES"
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Value = "INTEREST"
        ElseIf Fields("GroupSeq").Value = 5 Then
            GroupTypeDesc1.Value = "TAX"
        ElseIf Fields("Type").Value = 1 Then
            GroupTypeDesc1.Value = "ASSETS"
        ElseIf Fields("Type").Value = 2 Then
            GroupTypeDesc1.Value = "LIABILITIES"
        ElseIf Fields("Type").Value = 3 Then
            GroupTypeDesc1.Value = "EQUITY"
        ElseIf Fields("Type").Value = 4 And Fields("GroupSeq").Value = 0 Then
            GroupTypeDesc1.Value = "REVENUE"
        ElseIf Fields("Type").Value = 4 Then
            GroupTypeDesc1.Value = "OTHER INCOME"
        ElseIf Fields("Type").Value = 5 Then
            GroupTypeDesc1.Value = "EXPENSE"
        Else
            GroupTypeDesc1.Value = "UNKNOWN"
        End If

        ' The fallback total caption reuses the caption set just above, so it must follow that
        ' block; for example, Type 1 yields "TOTAL ASSETS" and an unmatched Type yields "TOTAL
        ' UNKNOWN".
        If Fields("GroupSeq").Value = 1 Then
            GroupTypeDescTotal1.Value = "TOTAL COST OF SALES"
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupTypeDescTotal1.Value = "TOTAL INTEREST"
        ElseIf Fields("GroupSeq").Value = 5 Then
            GroupTypeDescTotal1.Value = "TOTAL TAX"
        Else
            GroupTypeDescTotal1.Value = "TOTAL " + GroupTypeDesc1.Value
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        UnboundString2.Text = Fields("intGLNumber").Value.ToString() + "       " + Fields("Description").Value

        ' GroupCode 2 shows the Balance2 column set and GroupCode 1 shows the Balance1 set, each
        ' hiding the other; any other GroupCode hides both sets.
        If Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            txtdecJDebit1.Visible = False
            txtdecSumDebit1.Visible = False

        Else
            Balance2.Visible = True
            txtdecJDebit1.Visible = True
            txtdecSumDebit1.Visible = True
        End If

        If Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
            txtdecJDebit2.Visible = False
            txtdecSumDebit2.Visible = False

        Else
            Balance1.Visible = True
            txtdecJDebit2.Visible = True
            txtdecSumDebit2.Visible = True
        End If

        ' A SubAccTotal of 1 reveals the sub-account balance and draws solid bottom borders under
        ' Balance2 and txtdecSumDebit1; any other value removes those borders.
        If Fields("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            txtSubAccJourBalance1.Visible = False
            Balance2.Border.BottomStyle = BorderLineStyle.None
            txtdecSumDebit1.Border.BottomStyle = BorderLineStyle.None
        Else
            SubAccBalance1.Visible = True
            txtSubAccJourBalance1.Visible = True
            Balance2.Border.BottomStyle = BorderLineStyle.Solid
            txtdecSumDebit1.Border.BottomStyle = BorderLineStyle.Solid
        End If


        ' Each row adds to exactly one pair chosen by GroupSeq, with Balance going to the plain
        ' total and decSumDebit to the FP total. A GroupSeq outside 0 to 5 adds to none.
        If Fields("GroupSeq").Value = 0 Then
            TotalRevenueGP.Value += Fields("Balance").Value
            TotalFPRevenueGP.Value += Fields("decSumDebit").Value
        ElseIf Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales.Value += Fields("Balance").Value
            TotalFPCostOfSales.Value += Fields("decSumDebit").Value
        ElseIf Fields("GroupSeq").Value = 2 Then
            TotalRevenue.Value += Fields("Balance").Value
            TotalFPRevenue.Value += Fields("decSumDebit").Value
        ElseIf Fields("GroupSeq").Value = 3 Then
            TotalExpense.Value += Fields("Balance").Value
            TotalFPExpense.Value += Fields("decSumDebit").Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            TotalInterest.Value += Fields("Balance").Value
            TotalFPInterest.Value += Fields("decSumDebit").Value
        ElseIf Fields("GroupSeq").Value = 5 Then
            TotalTax.Value += Fields("Balance").Value
            TotalFPTax.Value += Fields("decSumDebit").Value
        End If
    End Sub


    ''' <summary>
    ''' Detail rows only add with +=, so without this reset the totals would carry values from an
    ''' earlier pass.
    ''' </summary>
    Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format

        TotalRevenueGP.Value = 0
        TotalRevenue.Value = 0
        TotalExpense.Value = 0
        TotalCostOfSales.Value = 0
        TotalInterest.Value = 0
        TotalTax.Value = 0
        TotalFPRevenueGP.Value = 0
        TotalFPRevenue.Value = 0
        TotalFPExpense.Value = 0
        TotalFPCostOfSales.Value = 0
        TotalFPInterest.Value = 0
        TotalFPTax.Value = 0
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        If Fields("GroupSeq").Value = 1 Then
            GroupSeqDesc1.Value = "GROSS PROFIT"
        ElseIf Fields("GroupSeq").Value = 3 Then
            GroupSeqDesc1.Value = "OPERATING PROFIT"
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupSeqDesc1.Value = "PROFIT BEFORE TAX"
        ElseIf Fields("GroupSeq").Value = 5 Then
            GroupSeqDesc1.Value = "PROFIT AFTER TAX"
        Else
            GroupSeqDesc1.Value = ""
        End If
        ' GroupSeq 0 and 2 hide the footer, so no profit line follows those groups and their
        ' amounts appear only inside later results.
        If Fields("GroupSeq").Value = 0 Or Fields("GroupSeq").Value = 2 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' Each level subtracts one more total from the level before it. For example, with
        ' RevenueGP 1000 and CostOfSales 600, GroupSeq 1 gives 400. GroupSeq 3 then adds Revenue
        ' 200 and subtracts Expense 150, giving 450. The values come from totals gathered by rows
        ' already formatted.
        If Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value
            GroupSeqTotal2.Value = TotalFPRevenueGP.Value - TotalFPCostOfSales.Value

        ElseIf Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + TotalRevenue.Value - TotalExpense.Value
            GroupSeqTotal2.Value = TotalFPRevenueGP.Value - TotalFPCostOfSales.Value + TotalFPRevenue.Value - TotalFPExpense.Value

        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value
            GroupSeqTotal2.Value = TotalFPRevenueGP.Value - TotalFPCostOfSales.Value + TotalFPRevenue.Value - TotalFPExpense.Value - TotalFPInterest.Value

        ElseIf Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value - TotalTax.Value
            GroupSeqTotal2.Value = TotalFPRevenueGP.Value - TotalFPCostOfSales.Value + TotalFPRevenue.Value - TotalFPExpense.Value - TotalFPInterest.Value - TotalFPTax.Value

        Else
            ' GroupSeq 0 and 2 reach this branch, but their footer is hidden by the group header.
            GroupSeqTotal1.Value = 0
            GroupSeqTotal2.Value = 0

        End If
    End Sub

    Private Sub arFinancialPreview_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' A DecimalPlaces of 2 shows two decimals; any other value shows whole numbers with
        ' thousands separators.
        If DecimalPlaces.Value = 2 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            GroupSeqTotal1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"

        Else
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            GroupSeqTotal1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
        End If
    End Sub

End Class
End Namespace
