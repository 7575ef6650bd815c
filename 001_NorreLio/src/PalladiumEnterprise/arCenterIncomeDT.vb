' Formats an income report: headers label each type and account, each detail row adds its amount
' to a per-account running total and to a revenue or expense sum, and the outer footer prints
' revenue minus expense. Resets in the outer and account headers keep totals from carrying across
' groups.
Namespace NorreLio.PalladiumEnterprise
Public Class arCenterIncomeDT

    Dim Revenue As Decimal = 0
    Dim Expense As Decimal = 0
    Dim RTotal0 As Decimal = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection3_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection3.Format
        If Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        Else
            GroupNameType1.Text = "EXPENSE"
        End If

    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format

        GroupNameAccount1.Text = Fields("Account").Value + " " + Fields("AcctDesc").Value
        ' Assigning Nothing to a Decimal gives 0, restarting the running total for each account.
        RTotal0 = Nothing

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Amounts 100 then 50 in one account show 100 then 150.
        RTotal0 += Fields("Amount").Value
        RTotal01.Value = RTotal0

        ' Types other than 4 and 5 feed only the running total.
        If Fields("Type").Value = 4 Then
            Revenue += Fields("Amount").Value
        ElseIf Fields("Type").Value = 5 Then
            Expense += Fields("Amount").Value
        End If

        Amount1.HyperLink = Fields("Account").Value + ";" + Fields("AcctDesc").Value

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format

        Revenue = 0
        Expense = 0

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

        ' Revenue 1,000 and expense 400 print 600.
        Profit1.Value = Revenue - Expense

    End Sub

    Private Sub arCenterIncomeDT_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' Any value but 2 shows all four amounts as whole numbers.
        If DecimalPlaces.Value = 2 Then
            Amount1.OutputFormat = "#,##0.00"
            RTotal01.OutputFormat = "#,##0.00"
            SumofAmount1.OutputFormat = "#,##0.00"
            Profit1.OutputFormat = "#,##0.00"
        Else
            Amount1.OutputFormat = "#,##0"
            RTotal01.OutputFormat = "#,##0"
            SumofAmount1.OutputFormat = "#,##0"
            Profit1.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
