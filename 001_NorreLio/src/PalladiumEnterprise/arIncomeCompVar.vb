' Lays out a two-period income statement with variances, one row per account, where Balance is the
' current amount and Balance2 the comparison amount. Section1_Format sets twelve running totals to
' zero. Section3_Format then adds each row's two balances into the totals picked by GroupSeq.
' GroupFooterSection2_Format combines those totals into cumulative profit lines, so buckets with
' lower GroupSeq must already be added when a footer formats. Group headers pick captions, and
' ReportStart sets number formats once for the whole run.
Namespace NorreLio.PalladiumEnterprise
Public Class arIncomeCompVar

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' GroupSeq is tested before Type, so a row with GroupSeq 1, 4 or 5 gets that caption whatever
    ''' its Type. Type 4 splits on GroupSeq: 0 gives REVENUE and any other value gives OTHER INCOME.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        If Fields("GroupSeq").Value = 1 Then 'cost of sales
            Me.GroupTypeDesc1.Text = "COST OF SALES"
        ElseIf Fields("GroupSeq").Value = 4 Then
            Me.GroupTypeDesc1.Text = "INTEREST"
        ElseIf Fields("GroupSeq").Value = 5 Then
            Me.GroupTypeDesc1.Text = "TAX"
        ElseIf Fields("Type").Value = 1 Then
            Me.GroupTypeDesc1.Text = "ASSETS"
        ElseIf Fields("Type").Value = 2 Then
            Me.GroupTypeDesc1.Text = "LIABILITIES"
        ElseIf Fields("Type").Value = 3 Then
            Me.GroupTypeDesc1.Text = "EQUITY"
        ElseIf Fields("Type").Value = 4 And Fields("GroupSeq").Value = 0 Then
            Me.GroupTypeDesc1.Value = "REVENUE"
        ElseIf Fields("Type").Value = 4 Then
            Me.GroupTypeDesc1.Value = "OTHER INCOME"
        ElseIf Fields("Type").Value = 5 Then
            Me.GroupTypeDesc1.Text = "EXPENSE"
            Me.GroupTypeDesc1.Value = "EXPENSE"
        Else
            Me.GroupTypeDesc1.Value = "UNKNOWN"
        End If
        ' The caption is read from GroupTypeDesc1.Text after the branch above has run, so GroupSeq
        ' 5 yields "TOTAL TAX".
        Me.GroupTypeDescTotal1.Text = "TOTAL " & Me.GroupTypeDesc1.Text
    End Sub

    ''' <summary>
    ''' Runs once per account row to set its label, which columns show, its hyperlinks and its
    ''' variance percent, and it adds the row's balances to the totals.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If DisplayAccCode.Value = True Then
            Desc.Text = Fields("GLNumber").Value.ToString + " " + Fields("Description").Value
        Else
            Desc.Text = Fields("Description").Value
        End If

        ' GroupCode picks the visible column pair: 2 shows Balance2 and Balance22, 1 shows
        ' Balance1 and Balance21, and any other value hides all four.
        If Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            Balance22.Visible = False
        Else
            Balance2.Visible = True
            Balance22.Visible = True
        End If

        If Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
            Balance21.Visible = False
        Else
            Balance1.Visible = True
            Balance21.Visible = True
        End If

        ' When SubAccTotal is 1, the sub-account total shows and a bottom border of style 1 is
        ' drawn under Balance2 and Balance22. Otherwise the total hides and the border style is
        ' set back to 0.
        If Fields("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            Balance2.Border.BottomStyle = 0
            Balance22.Border.BottomStyle = 0
        Else
            SubAccBalance1.Visible = True
            Balance2.Border.BottomStyle = 1
            Balance22.Border.BottomStyle = 1
        End If

        If Fields("SubAccTotal2").Value <> 1 Then
            SubAccBalance21.Visible = False
        Else
            SubAccBalance21.Visible = True
        End If

        ' GroupSeq picks one bucket pair: 0 GP revenue, 1 cost of sales, 2 other revenue, 3
        ' expense, 4 interest, 5 tax. A row with GroupSeq 3, Balance 200 and Balance2 150 adds 200
        ' to TotalExpense and 150 to TotalExpense2. Values outside 0 to 5 are added nowhere.
        If Fields("GroupSeq").Value = 0 Then
            TotalRevenueGP.Value = TotalRevenueGP.Value + Fields("Balance").Value
            TotalRevenueGP2.Value = TotalRevenueGP2.Value + Fields("Balance2").Value
        ElseIf Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales.Value = TotalCostOfSales.Value + Fields("Balance").Value
            TotalCostOfSales2.Value = TotalCostOfSales2.Value + Fields("Balance2").Value
        ElseIf Fields("GroupSeq").Value = 2 Then
            TotalRevenue.Value = TotalRevenue.Value + Fields("Balance").Value
            TotalRevenue2.Value = TotalRevenue2.Value + Fields("Balance2").Value
        ElseIf Fields("GroupSeq").Value = 3 Then
            TotalExpense.Value = TotalExpense.Value + Fields("Balance").Value
            TotalExpense2.Value = TotalExpense2.Value + Fields("Balance2").Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            TotalInterest.Value = TotalInterest.Value + Fields("Balance").Value
            TotalInterest2.Value = TotalInterest2.Value + Fields("Balance2").Value
        ElseIf Fields("GroupSeq").Value = 5 Then
            TotalTax.Value = TotalTax.Value + Fields("Balance").Value
            TotalTax2.Value = TotalTax2.Value + Fields("Balance2").Value
        End If

        ' Each link joins GL number, description and period tag with semicolons, ending in ";Per1"
        ' or ";Per2". A zero balance gets no link at all.
        If Fields("Balance").Value <> 0 Then
            Balance1.HyperLink = Fields("GLNumber2").Value.ToString + ";" + Fields("Description").Value + ";Per1"
            Balance2.HyperLink = Fields("GLNumber2").Value.ToString + ";" + Fields("Description").Value + ";Per1"
        Else
            Balance1.HyperLink = Nothing
            Balance2.HyperLink = Nothing
        End If

        If Fields("Balance2").Value <> 0 Then
            Balance21.HyperLink = Fields("GLNumber2").Value.ToString + ";" + Fields("Description").Value + ";Per2"
            Balance22.HyperLink = Fields("GLNumber2").Value.ToString + ";" + Fields("Description").Value + ";Per2"
            ' The percent is measured against the comparison amount. With Balance 120 and Balance2
            ' 100, the result is (120 - 100) / 100 * 100 = 20. A zero comparison skips the
            ' division and shows 0.
            VarPct1.Value = ((Fields("Balance").Value - Fields("Balance2").Value) / Fields("Balance2").Value) * 100
        Else
            Balance21.HyperLink = Nothing
            Balance22.HyperLink = Nothing
            VarPct1.Value = 0D
        End If
    End Sub

    ''' <summary>
    ''' Footers for GroupSeq 0 and 2 are hidden, so the first cumulative line shows after cost of
    ''' sales. The caption is copied from the matching profit control's value.
    ''' </summary>
    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        If Fields("GroupSeq").Value = 0 Or Fields("GroupSeq").Value = 2 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If

        If Fields("GroupSeq").Value = 1 Then
            Me.GroupSeqDesc1.Text = GrossProfit.Value
        ElseIf Fields("GroupSeq").Value = 3 Then
            Me.GroupSeqDesc1.Text = OperatingProfit.Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            Me.GroupSeqDesc1.Text = ProfitBeforeTax.Value
        ElseIf Fields("GroupSeq").Value = 5 Then
            Me.GroupSeqDesc1.Text = ProfitAfterTax.Value
        Else
            Me.GroupSeqDesc1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The totals must start at zero before the first detail row adds to them. Otherwise values
    ''' would carry over into the footer sums.
    ''' </summary>
    Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format
        TotalRevenueGP.Value = 0
        TotalRevenue.Value = 0
        TotalExpense.Value = 0
        TotalCostOfSales.Value = 0
        TotalInterest.Value = 0
        TotalTax.Value = 0

        TotalRevenueGP2.Value = 0
        TotalRevenue2.Value = 0
        TotalExpense2.Value = 0
        TotalCostOfSales2.Value = 0
        TotalInterest2.Value = 0
        TotalTax2.Value = 0
    End Sub

    ''' <summary>
    ''' With Grouptotal1 500 and GroupTotal21 400, the variance is 100 and the percent is 100 / 400
    ''' * 100 = 25. A zero comparison total gives 0 percent instead of dividing.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        VarianceGT1.Value = Grouptotal1.Value - GroupTotal21.Value

        If GroupTotal21.Value <> 0 Then
            VarPctGT1.Value = ((Grouptotal1.Value - GroupTotal21.Value) / GroupTotal21.Value) * 100
        Else
            VarPctGT1.Value = Decimal.Zero
        End If
    End Sub

    ''' <summary>
    ''' Each level extends the one before. GroupSeq 1 is GP revenue minus cost of sales. GroupSeq 3
    ''' then adds other revenue and subtracts expense, 4 also subtracts interest, and 5 also
    ''' subtracts tax. With revenue 1000, cost 600, other revenue 50 and expense 300, the GroupSeq 3
    ''' footer shows 400 + 50 - 300 = 150.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal1.Value = (TotalRevenueGP.Value - TotalCostOfSales.Value)
            GroupSeqTotal21.Value = (TotalRevenueGP2.Value - TotalCostOfSales2.Value)
        ElseIf Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal1.Value = (TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value - TotalExpense.Value
            GroupSeqTotal21.Value = (TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value - TotalExpense2.Value
        ElseIf Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal1.Value = (TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value
            GroupSeqTotal21.Value = (TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value - TotalExpense2.Value - TotalInterest2.Value
        ElseIf Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal1.Value = (TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value - TotalExpense.Value - TotalInterest.Value - TotalTax.Value
            GroupSeqTotal21.Value = (TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value - TotalExpense2.Value - TotalInterest2.Value - TotalTax2.Value
        Else
            GroupSeqTotal1.Value = 0
            GroupSeqTotal21.Value = 0
        End If

        VarianceNET1.Value = GroupSeqTotal1.Value - GroupSeqTotal21.Value
        ' Same guard as the group footer: the percent is computed only when the comparison
        ' subtotal is non-zero.
        If GroupSeqTotal21.Value <> Decimal.Zero Then
            VarPctNET1.Value = ((GroupSeqTotal1.Value - GroupSeqTotal21.Value) / GroupSeqTotal21.Value) * 100
        Else
            VarPctNET1.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' DecimalPlaces 2 gives two-decimal, comma-grouped output. Any other value rounds the display
    ''' to whole numbers. The formats are set once before any section formats, so they apply to
    ''' every row and total.
    ''' </summary>
    Private Sub arIncomeCompVar_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        If DecimalPlaces.Value = 2 Then
            Balance2.OutputFormat = "#,##0.00"
            Balance1.OutputFormat = "#,##0.00"
            Balance21.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            SubAccBalance21.OutputFormat = "#,##0.00"
            Balance22.OutputFormat = "#,##0.00"
            GroupSeqTotal1.OutputFormat = "#,##0.00"
            GroupSeqTotal21.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            GroupTotal21.OutputFormat = "#,##0.00"
            Variance1.OutputFormat = "#,##0.00"
            VarianceGT1.OutputFormat = "#,##0.00"
            VarianceNET1.OutputFormat = "#,##0.00"
        Else
            Balance2.OutputFormat = "#,##0"
            Balance1.OutputFormat = "#,##0"
            Balance21.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            SubAccBalance21.OutputFormat = "#,##0"
            Balance22.OutputFormat = "#,##0"
            GroupSeqTotal1.OutputFormat = "#,##0"
            GroupSeqTotal21.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            GroupTotal21.OutputFormat = "#,##0"
            Variance1.OutputFormat = "#,##0"
            VarianceGT1.OutputFormat = "#,##0"
            VarianceNET1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
