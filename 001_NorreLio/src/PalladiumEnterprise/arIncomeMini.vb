' Lays out an income statement using ActiveReports section event handlers. Row type codes become
' group labels, and those labels are reused in the group footer. Each detail row sets its
' description, shows or hides its balance boxes, and adds its balance to a running revenue or
' expense total. For the totals to be right, Section1 must format before the detail rows and
' Section4 after them.
Imports System.ComponentModel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Drawing.Printing
Namespace NorreLio.PalladiumEnterprise
Public Class arIncomeMini

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Type codes 1 to 5 map to fixed labels, and any other code shows UNKNOWN.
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

        ' Defaults to empty, so a row with no GLNumber shows " Description" with a leading space
        ' when account codes are displayed.
        Dim varGLNum As String = ""
        If Not IsNothing(Me.Fields("GLNumber").Value) Then varGLNum = Me.Fields("GLNumber").Value.ToString

        If CBool(DisplayAccCode.Value) = True Then
            Desc.Text = varGLNum + " " + Me.Fields("Description").Value
        Else
            Desc.Text = Me.Fields("Description").Value
        End If


        ' GroupCode 2 shows only Balance1 and GroupCode 1 shows only Balance2, while any other
        ' code hides both.
        If Not Me.Fields("GroupCode").Value = 2 Then
            Balance1.Visible = False
        Else
            Balance1.Visible = True
        End If
        If Not Me.Fields("GroupCode").Value = 1 Then
            Balance2.Visible = False
        Else
            Balance2.Visible = True
        End If
        If Not Me.Fields("SubAccTotal").Value = 1 Then
            SubAccBalance1.Visible = False
        Else
            SubAccBalance1.Visible = True
        End If

        ' Only Type 4 and Type 5 rows add to the totals, so revenue rows of 1000 and expense rows
        ' of 400 give a net income of 600 in Section4.
        If Me.Fields("Type").Value = 4 Then
            TotalRevenue.Value = TotalRevenue.Value + Me.Fields("Balance").Value
        ElseIf Me.Fields("Type").Value = 5 Then
            TotalExpense.Value = TotalExpense.Value + Me.Fields("Balance").Value
        End If

        ' The link text takes the form "GLNumber2;Description", and rows without GLNumber2 leave
        ' both links unchanged.
        If Not IsNothing(Me.Fields("GLNumber2").Value) Then
            Balance1.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value
            Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        Text7.Text = "TOTAL " + GroupNameType1.Text
    End Sub

    Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format
        ' Clears the totals before any detail row adds to them.
        TotalRevenue.Value = 0
        TotalExpense.Value = 0
    End Sub
    Private Sub arIncomeMini_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' A DecimalPlaces value of 2 shows 1234.5 as 1,234.50, and any other value rounds it to
        ' 1,235.
        If CDbl(DecimalPlaces.Value) = 2.0 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            NetIncome1.OutputFormat = "#,##0.00"
        Else
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            NetIncome1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' Uses the totals gathered by the detail rows.
        NetIncome1.Value = TotalRevenue.Value - TotalExpense.Value
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
    End Sub
End Class
End Namespace
