' Sets a group header caption in an ActiveReports section report to an account category name
' chosen from the Type field.
Imports GrapeCity.ActiveReports

Partial Public Class arTrialBal
    Inherits GrapeCity.ActiveReports.SectionReport

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GroupHeaderSection1.Format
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
            ' Any Type other than 1 through 5, such as 6, gets this caption.
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub
End Class
