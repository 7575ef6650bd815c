' Formats a grouped balance-sheet report: each group header turns the numeric Type field into a
' heading, and the group footer reuses that heading for its total label. Each detail row's Balance
' is added into LiabEquity unless its Type is 1.
Imports System.Windows.Forms

Public Class arBalSheet
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Type codes 1 to 5 get fixed headings, and any other value shows UNKNOWN.
        If Fields("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Fields("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Fields("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Fields("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Reads the heading the group header just set, so type 2 gives "TOTAL LIABILITIES".
        Text7.Text = "TOTAL " + GroupNameType1.Text
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Only type-1 (asset) rows are left out, so types 2 to 5 all add to LiabEquity.
        If Fields("Type").Value <> 1 Then
            LiabEquity.Value += Fields("Balance").Value
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format

    End Sub

End Class
