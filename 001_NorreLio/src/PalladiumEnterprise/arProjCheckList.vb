' Event handlers for an ActiveReports section report; only the Section2 handler has a body, and it
' sets the heading text.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arProjCheckList

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs)

    End Sub

    Private Sub arProjResources_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' Set on every Format of Section2, before that section is rendered.
        Text13.Text = "Projects Checklist Report"
    End Sub
End Class
End Namespace
