' Formats an ActiveReports report that shows each account's balance for two periods, grouped by
' Type and GroupSeq. Section3_Format labels each detail row, chooses one of two column layouts by
' GroupCode, attaches drill links and adds the row's balances into per-GroupSeq running total
' controls for each period. GroupFooterSection2_Format turns those running totals into cumulative
' profit subtotals, while GroupHeaderSection2_Format sets that footer's caption and visibility.
' The total controls are shared state, so Section1_Format must zero them before detail rows are
' added. ReportStart sets one number format for all balance and total controls.
Option Explicit On
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arIncomeComp

    ''' <summary>
    ''' Builds the report's sections and controls through InitializeComponent, and every handler
    ''' below works on those controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets the group heading caption from GroupSeq and Type, and sets the matching TOTAL caption
    ''' from it.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' GroupSeq is tested before Type, so cost of sales, interest and tax rows get those
        ' captions whatever their Type.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupTypeDesc1.Text = "COST OF SALES"
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupTypeDesc1.Text = "INTEREST"
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupTypeDesc1.Text = "TAX"
        ElseIf Me.Fields("Type").Value = 1 Then
            GroupTypeDesc1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupTypeDesc1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupTypeDesc1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 And Me.Fields("GroupSeq").Value = 0 Then
            GroupTypeDesc1.Value = "REVENUE"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupTypeDesc1.Value = "OTHER INCOME"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupTypeDesc1.Text = "EXPENSE"
        Else
            GroupTypeDesc1.Text = "UNKNOWN"
        End If
        ' Reads the caption set above, so it must stay after the If block.
        GroupTypeDescTotal1.Text = "TOTAL " & GroupTypeDesc1.Text
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' When DisplayAccCode is true, the account number and a space go before the description,
        ' so 4000 and Sales give "4000 Sales".
        If CBool(DisplayAccCode.Value) Then
            Desc.Text = (Me.Fields("GLNumber").Value.ToString & " ") + Me.Fields("Description").Value
        Else
            Desc.Text = Me.Fields("Description").Value
        End If
        ' GroupCode picks the column pair. 2 uses Balance2/Balance22, 1 uses Balance1/Balance21,
        ' and any other code hides both pairs.
        If Me.Fields("GroupCode").Value <> 2 Then
            ' Visible is set in both branches because the same detail controls format every row,
            ' so a pair hidden on one row would otherwise stay hidden on the next.
            Balance2.Visible = False
            Balance22.Visible = False
        Else
            Balance2.Visible = True
            Balance22.Visible = True
        End If
        If Me.Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
            Balance21.Visible = False
        Else
            Balance1.Visible = True
            Balance21.Visible = True
        End If
        ' A sub-account total row shows its sub-balance and underlines the column above it.
        If Me.Fields("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            ' Only the GroupCode 2 pair gets the underline. Resetting it to None on other rows
            ' stops a line from an earlier total row carrying over.
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
            Balance22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
        Else
            SubAccBalance1.Visible = True
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            Balance22.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        End If
        ' Tested separately from SubAccTotal, so a row can show either sub-balance, both, or
        ' neither.
        If Me.Fields("SubAccTotal2").Value <> 1 Then
            SubAccBalance21.Visible = False
        Else
            SubAccBalance21.Visible = True
        End If
        ' Buckets rows by GroupSeq: 0 gross-profit revenue, 1 cost of sales, 2 revenue, 3 expense,
        ' 4 interest, 5 tax. Other values add to no total.
        If Me.Fields("GroupSeq").Value = 0 Then
            ' Field Balance feeds the first-period totals and field Balance2 feeds the
            ' second-period ones. The footer subtotals read only these controls, so a row with an
            ' unlisted GroupSeq changes no profit line.
            TotalRevenueGP.Value = TotalRevenueGP.Value + Me.Fields("Balance").Value
            TotalRevenueGP2.Value = TotalRevenueGP2.Value + Me.Fields("Balance2").Value
        ElseIf Me.Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales.Value = TotalCostOfSales.Value + Me.Fields("Balance").Value
            TotalCostOfSales2.Value = TotalCostOfSales2.Value + Me.Fields("Balance2").Value
        ElseIf Me.Fields("GroupSeq").Value = 2 Then
            TotalRevenue.Value = TotalRevenue.Value + Me.Fields("Balance").Value
            TotalRevenue2.Value = TotalRevenue2.Value + Me.Fields("Balance2").Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            TotalExpense.Value = TotalExpense.Value + Me.Fields("Balance").Value
            TotalExpense2.Value = TotalExpense2.Value + Me.Fields("Balance2").Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            TotalInterest.Value = TotalInterest.Value + Me.Fields("Balance").Value
            TotalInterest2.Value = TotalInterest2.Value + Me.Fields("Balance2").Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            TotalTax.Value = TotalTax.Value + Me.Fields("Balance").Value
            TotalTax2.Value = TotalTax2.Value + Me.Fields("Balance2").Value
        End If
        ' Zero balances get no drill link. Otherwise the link reads GLNumber2;Description;period,
        ' for example "4000;Sales;Per1".
        If Me.Fields("Balance").Value <> 0 Then
            ' Controls Balance1 and Balance2 are the two layouts of the first-period column, so
            ' both test field Balance and carry Per1. Balance21 and Balance22 do the same with
            ' field Balance2 and Per2. Setting a link to Nothing keeps a link from an earlier row
            ' off a zero cell.
            Balance1.HyperLink = ((Me.Fields("GLNumber2").Value.ToString & ";") + Me.Fields("Description").Value) + ";Per1"
            Balance2.HyperLink = ((Me.Fields("GLNumber2").Value.ToString & ";") + Me.Fields("Description").Value) + ";Per1"
        Else
            Balance1.HyperLink = Nothing
            Balance2.HyperLink = Nothing
        End If
        If Me.Fields("Balance2").Value <> 0 Then
            Balance21.HyperLink = ((Me.Fields("GLNumber2").Value.ToString & ";") + Me.Fields("Description").Value) + ";Per2"
            Balance22.HyperLink = ((Me.Fields("GLNumber2").Value.ToString & ";") + Me.Fields("Description").Value) + ";Per2"
        Else
            Balance21.HyperLink = Nothing
            Balance22.HyperLink = Nothing
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' GroupSeq 0 and 2 print no subtotal footer.
        If Me.Fields("GroupSeq").Value = 0 Or Me.Fields("GroupSeq").Value = 2 Then
            ' Visibility is set in the group header, so it is settled before the matching footer
            ' formats.
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If
        ' Subtotal captions come from the caller's parameters, not from fixed text.
        If Me.Fields("GroupSeq").Value = 1 Then
            ' GroupSeq 0 and 2 fall to the blank caption, which matches their hidden footer.
            GroupSeqDesc1.Text = GrossProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqDesc1.Text = OperatingProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqDesc1.Text = ProfitBeforeTax.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqDesc1.Text = ProfitAfterTax.Value
        Else
            GroupSeqDesc1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Zeroes every running total that Section3_Format adds to, so each run starts its sums from
    ''' nothing.
    ''' </summary>
    Private Sub Section1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section1.Format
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
    ''' Subtotals are cumulative, so groups must arrive in ascending GroupSeq order for each earlier
    ''' bucket to be complete. Example: revenue 1000, cost of sales 400, other revenue 50, expense
    ''' 300, interest 20, tax 100 gives 600 at 1, 350 at 3, 330 at 4 and 230 at 5.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' Each level repeats the previous level's formula and subtracts one more bucket, rather
        ' than reusing the last subtotal. A change to how one bucket counts must therefore be made
        ' in every later branch. GroupSeqTotal21 mirrors GroupSeqTotal1 using the second-period
        ' totals.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal1.Value = TotalRevenueGP.Value - TotalCostOfSales.Value
            GroupSeqTotal21.Value = TotalRevenueGP2.Value - TotalCostOfSales2.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal1.Value = ((TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value) - TotalExpense.Value
            GroupSeqTotal21.Value = ((TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value) - TotalExpense2.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal1.Value = (((TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value) - TotalExpense.Value) - TotalInterest.Value
            GroupSeqTotal21.Value = (((TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value) - TotalExpense2.Value) - TotalInterest2.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal1.Value = ((((TotalRevenueGP.Value - TotalCostOfSales.Value) + TotalRevenue.Value) - TotalExpense.Value) - TotalInterest.Value) - TotalTax.Value
            GroupSeqTotal21.Value = ((((TotalRevenueGP2.Value - TotalCostOfSales2.Value) + TotalRevenue2.Value) - TotalExpense2.Value) - TotalInterest2.Value) - TotalTax2.Value
        Else
            ' GroupSeq 0 and 2 reach this branch, but GroupHeaderSection2_Format has already
            ' hidden their footer.
            GroupSeqTotal1.Value = 0
            GroupSeqTotal21.Value = 0
        End If
    End Sub

    Private Sub Section2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub

    ''' <summary>
    ''' Runs at ReportStart, before any section formats, so every row and subtotal uses one format.
    ''' For example, 1234.56 prints as 1,234.56 with two decimals and as 1,235 with whole numbers.
    ''' </summary>
    Private Sub arIncomeComp_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of 2 gives two decimals. Any other value, including the default "0", prints
        ' whole numbers. These formats replace the ones loaded from resources.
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
        End If
    End Sub
End Class
End Namespace
