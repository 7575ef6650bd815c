' Report of amounts grouped by account: at start it sets the amount and running-total number
' format, then headers and detail rows take account text from the current record.
Namespace NorreLio.PalladiumEnterprise
Public Class arCenterAllocDT
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format
        GroupNameAccount1.Text = Fields("Account").Value + " " + Fields("AcctDesc").Value
    End Sub

    Private Sub arCenterAllocDT_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 shows cents, e.g. 1234.5 as 1,234.50; any other value shows
        ' whole numbers, 1,235.
        If CDbl(DecimalPlaces.Value) = 2 Then
            Amount1.OutputFormat = "#,##0.00"
            RTotal01.OutputFormat = "#,##0.00"
        Else
            Amount1.OutputFormat = "#,##0"
            RTotal01.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Each detail amount links to its account and description joined by a semicolon.
        Amount1.HyperLink = Fields("Account").Value + ";" + Fields("AcctDesc").Value
    End Sub
End Class
End Namespace
