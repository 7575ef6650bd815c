' Sets up a portrait section report with numeric formatting on three amount fields, and shows a
' dash where a detail amount or the Section4 total is zero.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.Graphics
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arOpenReqIssueCenter
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arOpenReq_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        Me.PageSettings.Orientation = PageOrientation.Portrait
        ' Standard .NET format "N" adds group separators and culture decimals, so 1234.5 prints as
        ' 1,234.50 under en-US.
        SumofValueTotal1.OutputFormat = "N"
        txtAmount.OutputFormat = "N"
        txtGrpTotalAmount.OutputFormat = "N"

    End Sub

    Private Sub Section3_DetailSection1_Format(sender As Object, e As EventArgs) Handles Section3_DetailSection1.Format
        ' Checked as each detail row formats, so each zero amount gets its own dash.
        If txtAmount.Value = 0 Then
            txtAmount.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format

    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' The same zero-to-dash rule as the detail rows.
        If SumofValueTotal1.Value = 0 Then
            SumofValueTotal1.Text = "-"
        End If

    End Sub
End Class
End Namespace
