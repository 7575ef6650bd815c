' Lays out an income statement from rows of ledger balances, using the handlers that the reporting
' engine calls as it formats each section. Group headers pick captions from each row's GroupSeq
' and Type fields. The detail handler adds each row's Balance into one of six running-total
' controls, chosen by GroupSeq. The GroupSeq footer combines those totals into cumulative profit
' figures. The totals only come out right if Section1 resets them before any detail rows, and if
' each footer runs after the rows of its group.
Namespace NorreLio.PalladiumEnterprise
Public Class arIncome

    Private lblDividendPaidDesc As String

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format

        ' GroupSeq 1, 4 and 5 are tested before Type, so those sequences get their own caption
        ' whatever their Type. Type 4 reads "REVENUE" only with GroupSeq 0. For example, Type 4
        ' with GroupSeq 2 reads "OTHER INCOME".
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Value = "COST OF SALES"
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Value = "INTEREST"
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupTypeDesc1.Value = "TAX"
        ElseIf Me.Fields("Type").Value = 1 Then
            GroupTypeDesc1.Value = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupTypeDesc1.Value = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupTypeDesc1.Value = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 And Me.Fields("GroupSeq").Value = 0 Then
            GroupTypeDesc1.Value = "REVENUE"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupTypeDesc1.Value = "OTHER INCOME"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupTypeDesc1.Value = "EXPENSE"
        Else
            GroupTypeDesc1.Value = "UNKNOWN"
        End If

        ' Apart from the three GroupSeq cases, the total caption reuses the header caption just
        ' set above. For example, Type 5 gives "TOTAL EXPENSE".
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupTypeDescTotal1.Value = "TOTAL COST OF SALES"
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupTypeDescTotal1.Value = "TOTAL INTEREST"
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupTypeDescTotal1.Value = "TOTAL TAX"
        Else
            GroupTypeDescTotal1.Value = "TOTAL " + GroupTypeDesc1.Value
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' DisplayAccCode decides whether the GL number appears in front of the description,
        ' separated by spaces.
        If DisplayAccCode.Value Then
            UnboundString2.Text = (Me.Fields("GLNumber").Value).ToString + "       " + Me.Fields("Description").Value
        Else
            UnboundString2.Text = Me.Fields("Description").Value
        End If

        ' GroupCode 2 shows the amount in Balance2 and GroupCode 1 in Balance1. Any other code
        ' hides both, so the row shows text only.
        If Me.Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
        Else
            Balance2.Visible = True
        End If

        If Me.Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
        Else
            Balance1.Visible = True
        End If

        ' When SubAccTotal is 1, the subaccount total is shown and a solid underline is drawn
        ' beneath Balance2.
        If Me.Fields("SubAccTotal").Value <> 1 Then
            Me.SubAccBalance1.Visible = False
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
        Else
            Me.SubAccBalance1.Visible = True
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        End If

        ' Each row's Balance goes into the bucket for its GroupSeq, and rows with a GroupSeq
        ' outside 0–5 add nothing. GroupFooterSection2 reads these buckets later, so this step
        ' must run for every detail row.
        If Me.Fields("GroupSeq").Value = 0 Then
            TotalRevenueGP.Value = TotalRevenueGP.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales.Value = TotalCostOfSales.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 2 Then
            TotalRevenue.Value = TotalRevenue.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            TotalExpense.Value = TotalExpense.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            TotalInterest.Value = TotalInterest.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            TotalTax.Value = TotalTax.Value + Me.Fields("Balance").Value
        End If

        ' Both amounts carry a hyperlink of the form "GLNumber2;Description".
        Balance1.HyperLink = (Me.Fields("GLNumber2").Value).ToString + ";" + Me.Fields("Description").Value
        Balance2.HyperLink = (Me.Fields("GLNumber2").Value).ToString + ";" + Me.Fields("Description").Value
    End Sub

    Private Sub Section1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section1.Format
        ' The six buckets are zeroed here, so the sums start fresh each time Section1 is
        ' formatted.
        TotalRevenueGP.Value = 0
        TotalRevenue.Value = 0
        TotalExpense.Value = 0
        TotalCostOfSales.Value = 0
        TotalInterest.Value = 0
        TotalTax.Value = 0
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' The caption is copied from the matching profit label control. Sequences with no profit
        ' line get an empty caption.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqDesc1.Value = GrossProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqDesc1.Value = OperatingProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqDesc1.Value = ProfitBeforeTax.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqDesc1.Value = ProfitAfterTax.Value
        Else
            GroupSeqDesc1.Value = ""
        End If

        ' The footer is hidden after GroupSeq 0 and 2. This puts gross profit after cost of sales
        ' (1) and operating profit after expenses (3), not after the revenue groups.
        If Me.Fields("GroupSeq").Value = 0 Or Me.Fields("GroupSeq").Value = 2 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If

    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' Each profit figure builds on the one before it. For example, with RevenueGP 1000 and
        ' CostOfSales 400, sequence 1 shows 600. Adding Revenue 50 and subtracting Expense 200
        ' gives 450 at sequence 3. Interest 30 leaves 420 at sequence 4, and Tax 100 leaves 320 at
        ' sequence 5.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + _
                TotalRevenue.Value - TotalExpense.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + _
                TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value + _
                TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value - TotalTax.Value
        Else
            GroupSeqTotal1.Value = 0
        End If
    End Sub

    Private Sub arIncome_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' DecimalPlaces equal to 2 gives two decimals on every amount control. Any other value
        ' rounds them to whole numbers.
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

    Private Sub Section2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section2.Format
    End Sub
End Class
End Namespace
