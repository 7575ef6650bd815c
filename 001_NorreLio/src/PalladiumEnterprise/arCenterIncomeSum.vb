' Formats an ActiveReports income summary whose amounts are split into revenue and expense. Each
' detail row adds its Amount to a revenue total when Type is 4, or to an expense total when Type
' is 5. The outer group header resets both totals, and the outer group footer shows revenue minus
' expense as profit. This relies on the group header formatting before its detail rows and the
' footer formatting after them.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arCenterIncomeSum

    ''' <summary>
    ''' Running totals shared by the detail and group events; rows whose Type is neither 4 nor 5 add
    ''' to neither total.
    ''' </summary>
    Dim Revenue As Decimal = 0
    Dim Expense As Decimal = 0

    Private Sub GroupHeaderSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' Type 4 is labelled REVENUE; every other Type, including 5, is labelled EXPENSE.
        If Me.Fields("Type").Value = 4 Then
            Me.GroupNameType1.Text = "REVENUE"
        Else
            Me.GroupNameType1.Text = "EXPENSE"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Resetting here makes profit per outer group rather than cumulative across groups.
        Revenue = 0
        Expense = 0
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        If Me.Fields("Type").Value = 4 Then
            Revenue += Me.Fields("Amount").Value
        Else
            If Me.Fields("Type").Value = 5 Then
                Expense += Me.Fields("Amount").Value
            End If
        End If
        ' The hyperlink joins account number and description with a semicolon.
        Me.Amount1.HyperLink = Me.Fields("AcctNumber2").Value.ToString + ";" + Me.Fields("AcctDesc").Value
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' For example, revenue 1,000 and expense 400 give a profit of 600.
        Me.Profit1.Value = Revenue - Expense

    End Sub

    Private Sub arCenterIncomeSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any DecimalPlaces value other than 2 gives whole-number formats.
        If Me.DecimalPlaces.Value = 2 Then
            Me.Amount1.OutputFormat = "#,##0.00"
            Me.SumofAmount1.OutputFormat = "#,##0.00"
            Me.Profit1.OutputFormat = "#,##0.00"
        Else
            Me.Amount1.OutputFormat = "#,##0"
            Me.SumofAmount1.OutputFormat = "#,##0"
            Me.Profit1.OutputFormat = "#,##0"
        End If
    End Sub

End Class
End Namespace
