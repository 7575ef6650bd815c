' Builds a departmental income statement in ActiveReports. The detail handler labels each account
' row, picks which balance column shows, and adds the row's balance to a running total chosen by
' GroupSeq. Group headers set section captions, and group footers print cumulative profit figures
' from those totals. The totals are fields that are only ever added to and are never reset here,
' so each footer reflects every detail row formatted before it. Footers are therefore correct only
' when rows arrive in GroupSeq order. ReportStart fixes the number formats before any section is
' formatted.
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arIncomeDept
    ''' <summary>
    ''' Running sums, one per GroupSeq: 0 goes into TotalRevenueGP, 1 into TotalCostOfSales, 2 into
    ''' TotalRevenue, 3 into TotalExpense, 4 into TotalInterest and 5 into TotalTax.
    ''' </summary>
    Dim TotalRevenueGP As Decimal = 0
    Dim TotalRevenue As Decimal = 0
    Dim TotalExpense As Decimal = 0
    Dim TotalCostOfSales As Decimal = 0
    Dim TotalInterest As Decimal = 0
    Dim TotalTax As Decimal = 0
    ''' <summary>
    ''' GroupSeq 1, 4 and 5 are tested before Type, so they take priority. A Type 4 row with
    ''' GroupSeq 1 is captioned COST OF SALES, not revenue.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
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
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If DisplayAccCode.Value = True Then
            UnboundString2.Text = Me.Fields("GLNumber").Value.ToString + " " + Me.Fields("Description").Value
        Else
            UnboundString2.Text = Me.Fields("Description").Value
        End If
        ' GroupCode 2 shows Balance2 and GroupCode 1 shows Balance1. Any other code hides both
        ' columns, although the balance is still added below.
        If Me.Fields("GroupCode").Value = 2 Then
            Balance2.Visible = True
        Else
            Balance2.Visible = False
        End If
        If Me.Fields("GroupCode").Value = 1 Then
            Balance1.Visible = True
        Else
            Balance1.Visible = False
        End If

        ' A sub-account total row underlines Balance2 and reveals SubAccBalance1.
        If Me.Fields("SubAccTotal").Value = 1 Then
            Balance2.Border.BottomStyle = BorderLineStyle.Solid
            SubAccBalance1.Visible = True
        Else
            Balance2.Border.BottomStyle = BorderLineStyle.None
            SubAccBalance1.Visible = False
        End If
        If Me.Fields("GroupCode").Value = 5 Then
            Balance1.Border.TopStyle = BorderLineStyle.Solid
        Else
            Balance1.Border.TopStyle = BorderLineStyle.None
        End If

        ' Rows with a GroupSeq outside 0 to 5 are printed but added to no total.
        If Me.Fields("GroupSeq").Value = 0 Then
            TotalRevenueGP += Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 1 Then
            TotalCostOfSales += Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 2 Then
            TotalRevenue += Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            TotalExpense += Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            TotalInterest += Me.Fields("Balance").Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            TotalTax += Me.Fields("Balance").Value
        End If

        ' The link text has four semicolon-separated parts: GLNumber2, description, the Department
        ' parameter and the row's Dept. A zero balance gets no link.
        If Balance1.Value <> 0 Then
            Balance1.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Department.Value + ";" + Me.Fields("Dept").Value
        Else
            Balance1.HyperLink = Nothing
        End If

        If Balance2.Value <> 0 Then
            Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Department.Value + ";" + Me.Fields("Dept").Value
        Else
            Balance2.HyperLink = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reuses the caption that the matching header set, so an EXPENSE group ends with "TOTAL
    ''' EXPENSE".
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        GroupTypeDescTotal1.Text = "TOTAL " + GroupTypeDesc1.Text
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' Chooses the profit caption for the line printed after each sequence. GroupSeq 0 and 2
        ' get an empty caption.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal1.Text = GrossProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal1.Text = OperatingProfit.Value
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal1.Text = ProfitBeforeTax.Value
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal1.Text = ProfitAfterTax.Value
        Else
            GroupSeqTotal1.Text = ""
        End If

        ' No profit line follows the first revenue block, so its footer is hidden.
        If Me.Fields("GroupSeq").Value = 0 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If Me.Fields("GroupSeq").Value = 0 Then
            GroupSeqTotal2.Visible = False
        Else
            GroupSeqTotal2.Visible = True
        End If
        ' Profit is cumulative. For example, revenue 1000 and cost 400 give 600. Adding other
        ' income 50 and subtracting expense 300 gives 350. Subtracting interest 20 gives 330, and
        ' subtracting tax 80 gives 250. GroupSeq 2 falls to the Else branch and shows 0.
        If Me.Fields("GroupSeq").Value = 1 Then
            GroupSeqTotal2.Value = TotalRevenueGP - TotalCostOfSales
        ElseIf Me.Fields("GroupSeq").Value = 3 Then
            GroupSeqTotal2.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense
        ElseIf Me.Fields("GroupSeq").Value = 4 Then
            GroupSeqTotal2.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest
        ElseIf Me.Fields("GroupSeq").Value = 5 Then
            GroupSeqTotal2.Value = TotalRevenueGP - TotalCostOfSales + TotalRevenue - TotalExpense - TotalInterest - TotalTax
        Else
            GroupSeqTotal2.Value = 0
        End If

    End Sub

    Private Sub arIncomeDept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' A DecimalPlaces value of 2 gives two decimals, and any other value gives whole numbers.
        ' For example, 1234.5 prints as "1,234.50" or as "1,235".
        If DecimalPlaces.Value = 2 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            GroupSeqTotal2.OutputFormat = "#,##0.00"
        Else
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            GroupSeqTotal2.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
