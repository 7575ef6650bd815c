' Builds an income statement report by handling the format events of its sections. Section1 zeroes
' three running totals, and each detail row in Section3 adds its Balance to one of them by
' GroupSeq. Section4 then derives net income and margin from those totals, so the totals must be
' reset first and filled by every detail row before Section4 formats. The group header picks a
' heading that the group footer reuses for its total label, and ReportStart sets number formats
' once from DecimalPlaces.
Namespace NorreLio.PalladiumEnterprise
Public Class arIncomeGP
   Public Sub New()
      InitializeComponent()
   End Sub

   Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
      ' GroupSeq 1 is tested before Type, so a cost-of-sales group gets that heading whatever its
      ' Type, and unlisted Type values fall through to UNKNOWN.
      If Me.Fields.Item("GroupSeq").Value = 1 Then
         Me.GroupTypeDesc1.Text = "COST OF SALES"
      ElseIf Me.Fields.Item("Type").Value = 1 Then
         Me.GroupTypeDesc1.Text = "ASSETS"
      ElseIf Me.Fields.Item("Type").Value = 2 Then
         Me.GroupTypeDesc1.Text = "LIABILITIES"
      ElseIf Me.Fields.Item("Type").Value = 3 Then
         Me.GroupTypeDesc1.Text = "EQUITY"
      ElseIf Me.Fields.Item("Type").Value = 4 Then
         Me.GroupTypeDesc1.Text = "REVENUE"
      ElseIf Me.Fields.Item("Type").Value = 5 Then
         Me.GroupTypeDesc1.Text = "EXPENSE"
      Else
         Me.GroupTypeDesc1.Text = "UNKNOWN"
      End If
   End Sub

   Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
      If Me.DisplayAccCode.Value Then
         Me.Desc.Text = Me.Fields.Item("GLNumber").Value.ToString + " " + Me.Fields.Item("Description").Value
      Else
         Me.Desc.Text = Me.Fields.Item("Description").Value
      End If

      ' Only rows whose GroupCode is 5 show their balance in bold.
      If Me.Fields.Item("GroupCode").Value = 5 Then
         Me.Balance1.Style = "font-weight: bold; text-align: right;"
      Else
         Me.Balance1.Style = "Font-weight: normal; text-align: right;"
      End If

      ' GroupSeq 0, 1 and 2 feed revenue, cost of sales and expense; rows with any other GroupSeq
      ' are left out of net income and margin.
      If Me.Fields.Item("GroupSeq").Value = 0 Then
         Me.TotalRevenue.Value = Me.TotalRevenue.Value + Me.Fields.Item("Balance").Value
      ElseIf Me.Fields.Item("GroupSeq").Value = 1 Then
         Me.TotalCostOfSales.Value = Me.TotalCostOfSales.Value + Me.Fields.Item("Balance").Value
      ElseIf Me.Fields.Item("GroupSeq").Value = 2 Then
         Me.TotalExpense.Value = Me.TotalExpense.Value + Me.Fields.Item("Balance").Value
      End If

      ' The link text is GLNumber2 and Description joined by a semicolon.
      Me.Balance1.HyperLink = Me.Fields.Item("GLNumber2").Value.ToString + ";" + Me.Fields.Item("Description").Value

   End Sub

   Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
      ' Reads the heading set by the group header, so it relies on that header having formatted
      ' for the same group.
      Me.GroupTypeDescTotal1.Text = "TOTAL " + Me.GroupTypeDesc1.Text
   End Sub

   Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format
      Me.TotalRevenue.Value = 0
      Me.TotalExpense.Value = 0
      Me.TotalCostOfSales.Value = 0
   End Sub

   Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
      Me.Text1.Text = Me.GrossProfit.Value

      Dim fValue As Double
      ' Example: revenue 1000, cost of sales 600 and expense 200 give a net income of 200.
      fValue = Me.TotalRevenue.Value - Me.TotalCostOfSales.Value - Me.TotalExpense.Value
      Me.NetIncome1.Value = fValue

      Dim fMargin As Double = 0
      ' Zero revenue leaves the margin at 0 instead of dividing by zero; with the numbers above,
      ' (1 - 800/1000) * 100 shows "Margin: 20.00%".
      If Me.TotalRevenue.Value <> 0 Then
         fMargin = (1 - ((Me.TotalCostOfSales.Value + Me.TotalExpense.Value) / Me.TotalRevenue.Value)) * 100
      End If
      Me.Margin1.Text = "Margin: " + fMargin.ToString("N2") + "%"
   End Sub

   Private Sub arIncomeGP_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
      ' Any value other than 2 gives whole-number formats.
      If Me.DecimalPlaces.Value = 2 Then
         Me.Balance1.OutputFormat = "#,##0.00"
         Me.Grouptotal1.OutputFormat = "#,##0.00"
         Me.NetIncome1.OutputFormat = "#,##0.00"
      Else
         Me.Balance1.OutputFormat = "#,##0"
         Me.Grouptotal1.OutputFormat = "#,##0"
         Me.NetIncome1.OutputFormat = "#,##0"
      End If
   End Sub

   Private Sub Section2_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section2.Format

   End Sub
End Class
End Namespace
