' Formats a trial balance movement report as its sections fire their format events. Group headers
' turn the numeric account type into a heading. Each detail row adds its revenue or expense debits
' and credits to running totals and counts, picks a number format from DecimalPlaces, and links
' nonzero amounts or shows a dash. The footer reads those totals to work out net income, so every
' detail row must be formatted before the footer.
Namespace NorreLio.PalladiumEnterprise
Public Class arTrialBalMovement

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Type codes 1 to 5 map to the five headings, and any other value shows UNKNOWN.
        If Me.Fields("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Only revenue (4) and expense (5) rows feed the totals behind net income. Asset,
        ' liability and equity rows add nothing here.
        If Me.Fields("Type").Value = 4 Then
            TotalRevenueDebits.Value = TotalRevenueDebits.Value + Me.Fields("Debits").Value
            TotalRevenueCredits.Value = TotalRevenueCredits.Value + Me.Fields("Credits").Value
            RevenueCount.Value = RevenueCount.Value + 1
        ElseIf Me.Fields("Type").Value = 5 Then
            TotalExpenseDebits.Value = TotalExpenseDebits.Value + Me.Fields("Debits").Value
            TotalExpenseCredits.Value = TotalExpenseCredits.Value + Me.Fields("Credits").Value
            ExpenseCount.Value = ExpenseCount.Value + 1
        End If


        ' Any DecimalPlaces value other than 2, such as 0 or 3, gets the whole-number format.
        If DecimalPlaces.Value = 2 Then
            Me.Debits1.OutputFormat = "#,##0.00"
            Me.Credits1.OutputFormat = "#,##0.00"
        Else
            Me.Debits1.OutputFormat = "#,##0"
            Me.Credits1.OutputFormat = "#,##0"
        End If

        Debits1.Value = Debits1.Value
        Credits1.Value = Credits1.Value

        If Debits1.Value <> 0 Then
            ' The link joins account number and description with a semicolon, so account 4000
            ' described as Sales gives "4000;Sales".
            Debits1.HyperLink = Me.Fields("AcctNumber2").Value.ToString + ";" + Me.Fields("Description").Value
        Else
            Debits1.HyperLink = Nothing
            Debits1.Text = "-"
        End If

        If Credits1.Value <> 0 Then
            Credits1.HyperLink = Me.Fields("AcctNumber2").Value.ToString + ";" + Me.Fields("Description").Value
        Else
            Credits1.HyperLink = Nothing
            Credits1.Text = "-"
        End If

    End Sub

    Private Sub Section4_ReportFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4_ReportFooterSection1.Format
        If DecimalPlaces.Value = 2 Then
            Me.TotalDebits1.OutputFormat = "#,##0.00"
            Me.TotalCredits1.OutputFormat = "#,##0.00"
            Me.NetIncome1.OutputFormat = "#,##0.00"
        Else
            Me.TotalDebits1.OutputFormat = "#,##0"
            Me.TotalCredits1.OutputFormat = "#,##0"
            Me.NetIncome1.OutputFormat = "#,##0"
        End If

        TotalDebits1.Value = TotalDebits1.Value
        TotalCredits1.Value = TotalCredits1.Value

        ' With no revenue or expense rows at all, net income is set to zero.
        If (RevenueCount.Value + ExpenseCount.Value) = 0 Then
            NetIncome1.Value = 0
        Else
            ' Revenue nets as credits minus debits and expenses as debits minus credits. Revenue
            ' credits 1000 and debits 100 against expense debits 400 and credits 50 give 900 - 350
            ' = 550.
            NetIncome1.Value = (TotalRevenueCredits.Value - TotalRevenueDebits.Value) - (TotalExpenseDebits.Value - TotalExpenseCredits.Value)
        End If

        ' The caption falls back to this default only when it is empty.
        If Text2.Text = "" Then
            Text2.Text = "PROFIT AFTER TAX"
        End If


    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
