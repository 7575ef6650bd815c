' A report whose only logic runs at report start, setting the display format of Total1 to two
' decimals or none according to the system's currency decimal setting.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
Public Class arProjMiss
    Inherits GrapeCity.ActiveReports.SectionReport

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format

    End Sub

    Private Sub arProjMiss_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 shows decimals; any other value, such as 0 or 3, gets the
        ' whole-number format.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.Total1.OutputFormat = "#,##0.00"
        Else
            Me.Total1.OutputFormat = "#,##0"
        End If



    End Sub
End Class
End Namespace
