' Each time Section3 formats a record, the report sets its Inactive1 text box to Yes or No from
' that record's Inactive field.
Imports System.Drawing.Drawing2D
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arListExpCodes
    Private Sub Section3_Format(sender As Object, e As System.EventArgs) Handles Section3.Format
        If Me.Fields("Inactive").Value = True Then
            Me.Inactive1.Text = "Yes"
        Else
            Me.Inactive1.Text = "No"
        End If
    End Sub

End Class
End Namespace
