' A GrapeCity ActiveReports section report that, each time Section3 formats, sets the Reply1 text
' to "Y" or "N" from the Reply field.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arSMSLog

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arSMSLog_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    End Sub
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Only a Reply value equal to False gives "N"; any other value gives "Y".
        If Fields("Reply").Value = False Then
            Reply1.Text = "N"
        Else
            Reply1.Text = "Y"
        End If
    End Sub
End Class
End Namespace
