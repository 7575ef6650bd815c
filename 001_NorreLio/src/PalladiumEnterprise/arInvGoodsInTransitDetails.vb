' Sets up the report through base construction, then designer initialization; its report-start
' handler does nothing.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvGoodsInTransitDetails

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arInvTargets_ReportStart(sender As Object, e As System.EventArgs) Handles MyBase.ReportStart

    End Sub

End Class
End Namespace
