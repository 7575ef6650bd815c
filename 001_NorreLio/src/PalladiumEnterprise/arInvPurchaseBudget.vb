' An ActiveReports report whose constructor builds its designed layout, with handlers hooked to
' the report start and to one section's formatting.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports System.Drawing.Printing


Namespace NorreLio.PalladiumEnterprise
Public Class arInvPurchaseBudget

    ''' <summary>
    ''' InitializeComponent runs first so the designed sections exist before the report runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arInvTargets_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ReportStart

        Dim strDec As String = PL_CurrencyDecimal

    End Sub
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format

    End Sub

End Class
End Namespace
