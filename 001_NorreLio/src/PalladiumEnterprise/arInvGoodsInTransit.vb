' Attaches empty handlers to the report's start and Section3 format events, so neither changes
' output.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvGoodsInTransit

    ''' <summary>
    ''' Handles Me.ReportStart binds this handler; the arInvTargets prefix plays no part.
    ''' </summary>
    Private Sub arInvTargets_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

    End Sub

End Class
End Namespace
