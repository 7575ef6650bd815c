' Formats a trial balance report as it renders, and computes a net income figure for its footer.
' The group header labels each account group by its numeric Type. Each detail row adds its revenue
' (Type 4) or expense (Type 5) debits and credits, plus a row count, to running fields. The footer
' runs after all detail rows and derives net income from those running totals. Both sections
' format amounts according to DecimalPlaces.
Namespace NorreLio.PalladiumEnterprise
Public Class arTrialBal 

    Public Sub New()
        InitializeComponent()
    End Sub

    'GroupHeaderSection1 happens when the data detects a group break or group format

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format

        'Show the Group name as defined in group
        If Me.Fields.Item("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields.Item("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields.Item("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields.Item("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields.Item("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Sum detail net income values to calculated fields.
        If Me.Fields.Item("Type").Value = 4 Then
            ' Only revenue and expense rows accumulate, and nothing here resets the totals. They
            ' therefore hold sums over every detail row rendered before the footer.
            TotalRevenueDebits.Value += Me.Fields.Item("Debits").Value
            TotalRevenueCredits.Value += Me.Fields.Item("Credits").Value
            RevenueCount.Value += 1
        ElseIf Me.Fields.Item("Type").Value = 5 Then
            TotalExpenseDebits.Value += Me.Fields.Item("Debits").Value
            TotalExpenseCredits.Value += Me.Fields.Item("Credits").Value
            ExpenseCount.Value += 1
        End If

        ' Set detail decimal places.
        If DecimalPlaces.Value = 2 Then
            ' A DecimalPlaces value of 2 gives two decimals. Any other value, including 0 or 3,
            ' gives whole numbers.
            Debits1.OutputFormat = "#,##0.00"
            Credits1.OutputFormat = "#,##0.00"
        Else
            Debits1.OutputFormat = "#,##0"
            Credits1.OutputFormat = "#,##0"
        End If

        Debits1.Value = Debits1.Value
        Credits1.Value = Credits1.Value

        If Debits1.Value <> 0 Then
            ' The link text is the account number, a semicolon, then the description, e.g.
            ' "4000;Sales". A zero amount shows "-" with no link.
            Debits1.HyperLink = (Me.Fields.Item("AcctNumber2").Value).ToString + ";" + Me.Fields.Item("Description").Value
        Else
            Debits1.HyperLink = Nothing
            Debits1.Text = "-"
        End If

        If Credits1.Value <> 0 Then
            Credits1.HyperLink = (Me.Fields.Item("AcctNumber2").Value).ToString + ";" + Me.Fields.Item("Description").Value
        Else
            Credits1.HyperLink = Nothing
            Credits1.Text = "-"
        End If
    End Sub

    Private Sub Section4_ReportFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4_ReportFooterSection1.Format

        ' Evaluate net income.
        If RevenueCount.Value + ExpenseCount.Value = 0 Then
            NetIncome1.Value = 0
        Else
            NetIncome1.Value = (TotalRevenueCredits.Value - TotalRevenueDebits.Value) - (TotalExpenseDebits.Value - TotalExpenseCredits.Value)
        End If

        ' Set footer decimal places.
        If DecimalPlaces.Value = 2 Then
            TotalDebits1.OutputFormat = "#,##0.00"
            TotalCredits1.OutputFormat = "#,##0.00"
            NetIncome1.OutputFormat = "#,##0.00"
        Else
            TotalDebits1.OutputFormat = "#,##0"
            TotalCredits1.OutputFormat = "#,##0"
            NetIncome1.OutputFormat = "#,##0"
        End If

        TotalDebits1.Value = TotalDebits1.Value
        TotalCredits1.Value = TotalCredits1.Value
        NetIncome1.Value = NetIncome1.Value

        'Show Profit After Tax in Footer Text2 if ProfitAfterTax parameter is blank
        If Text2.Text = "" Then
            Text2.Text = "PROFIT AFTER TAX"

        End If

    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub

End Class


    End Namespace
