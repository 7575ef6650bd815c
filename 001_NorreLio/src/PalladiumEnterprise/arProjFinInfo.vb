' Defines a report whose only runtime behavior is writing a fixed title into a label when Section2
' is formatted.
Namespace NorreLio.PalladiumEnterprise
Public Class arProjFinInfo

    Private Sub GroupHeaderSection1_Format(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub arProjResources_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub
    ''' <summary>
    ''' Section2's Format event fires before the section renders, so the title is assigned there
    ''' rather than at report start.
    ''' </summary>
    Private Sub Section2_Format(sender As System.Object, e As System.EventArgs) Handles Section2.Format
        Me.Text13.Text = "Projects Financial Info Report"

    End Sub

End Class
End Namespace
