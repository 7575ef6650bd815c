' Declares a report class whose handler for the base ReportStart event runs no code.
Namespace Palladium.Reports
Public Class arCustPricelistSend

#Region " Reportstart "
    Private Sub arCustPricelistSend_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    End Sub
#End Region

End Class
End Namespace
