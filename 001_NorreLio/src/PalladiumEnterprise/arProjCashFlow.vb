' Sets the title label on this report each time Section2 is formatted; the other handlers are
' empty.
Namespace NorreLio.PalladiumEnterprise
Public Class arProjCashFlow

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub arProjResources_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

    End Sub
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' Because this runs on each Section2 format, the title is reassigned every time that
        ' section renders.
        Me.Text13.Text = "Projects Cash Flow Report"

    End Sub
End Class
End Namespace
