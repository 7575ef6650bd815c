' Code behind an ActiveReports trial balance broken down by department. The outer group header
' zeroes the running totals, the detail section adds each revenue and expense row's debits and
' credits to them, and the outer group footer turns them into net income. The inner group header
' names each account-type group, and ReportStart picks the number format once before any section
' is formatted.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arTrialBalDept

    ''' <summary>
    ''' Running sums that the detail section adds to and the footer reads to compute net income.
    ''' </summary>
    Dim TotalRevenueDebits As Decimal = 0
    Dim TotalRevenueCredits As Decimal = 0

    Dim TotalExpenseDebits As Decimal = 0
    Dim TotalExpenseCredits As Decimal = 0

    ''' <summary>
    ''' The footer only checks these to see whether any revenue or expense row was seen.
    ''' </summary>
    Dim RevenueCount As Integer = 0
    Dim ExpenseCount As Integer = 0

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format
        ' Type codes 1 to 5 map to the five group names, and any other value shows UNKNOWN.
        If Me.Fields("Type").Value = 1 Then
            Me.GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            Me.GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            Me.GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 Then
            Me.GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields("Type").Value = 5 Then
            Me.GroupNameType1.Text = "EXPENSE"
        Else
            Me.GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Only types 4 and 5 feed the net income totals; asset, liability and equity rows are
        ' skipped.
        If Me.Fields("Type").Value = 4 Then
            TotalRevenueDebits += Me.Fields("DebitsTotal").Value
            TotalRevenueCredits += Me.Fields("CreditsTotal").Value

            RevenueCount += 1
        ElseIf Me.Fields("Type").Value = 5 Then
            TotalExpenseDebits += Me.Fields("DebitsTotal").Value
            TotalExpenseCredits += Me.Fields("CreditsTotal").Value

            ExpenseCount += 1
        End If

        ' A zero amount shows as a dash and loses its link, so only nonzero cells can be clicked.
        If Me.Debits1.Value = 0 Then
            Me.Debits1.Text = "-"
            Me.Debits1.HyperLink = Nothing
        Else
            ' The link packs the account number, description, Department value and Dept field,
            ' separated by semicolons.
            Me.Debits1.HyperLink = Me.Fields("AcctNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Me.Department.Value + ";" + Me.Fields("Dept").Value
        End If
        Me.Debits1.Alignment = TextAlignment.Right

        If Me.Credits1.Value = 0 Then
            Me.Credits1.Text = "-"
            Me.Credits1.HyperLink = Nothing
        Else
            Me.Credits1.HyperLink = Me.Fields("AcctNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Me.Department.Value + ";" + Me.Fields("Dept").Value
        End If
        Me.Credits1.Alignment = TextAlignment.Right
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Zeroing at each outer group start keeps the totals separate for each group.
        TotalDebits1.Value = 0
        TotalCredits1.Value = 0

        TotalRevenueDebits = 0
        TotalRevenueCredits = 0

        TotalExpenseDebits = 0
        TotalExpenseCredits = 0
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        If RevenueCount + ExpenseCount = 0 Then
            NetIncome1.Value = 0
        Else
            ' For example, revenue credits 1000 and debits 100 give 900, expense debits 400 and
            ' credits 50 give 350, so net income is 550.
            NetIncome1.Value = (TotalRevenueCredits - TotalRevenueDebits) - (TotalExpenseDebits - TotalExpenseCredits)
        End If
    End Sub


    Private Sub arTrialBalDept_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' With 2 places, 1234.56 prints as "1,234.56". Any other setting rounds it to "1,235".
        If Me.DecimalPlaces.Value = 2 Then
            Debits1.OutputFormat = "#,##0.00"
            Credits1.OutputFormat = "#,##0.00"
            TotalDebits1.OutputFormat = "#,##0.00"
            TotalCredits1.OutputFormat = "#,##0.00"
            NetIncome1.OutputFormat = "#,##0.00"
        Else
            Debits1.OutputFormat = "#,##0"
            Credits1.OutputFormat = "#,##0"
            TotalDebits1.OutputFormat = "#,##0"
            TotalCredits1.OutputFormat = "#,##0"
            NetIncome1.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
