' Report class whose one active behavior stamps a fixed title into Text13 whenever Section2 is
' formatted.
Namespace NorreLio.PalladiumEnterprise
Public Class arProjResources

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs)

    End Sub

    Private Sub arProjResources_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart

    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        ' Set on each Format event of Section2, replacing whatever text Text13 held before.
        Me.Text13.Text = "Projects Resources Report"
    End Sub
End Class
End Namespace
