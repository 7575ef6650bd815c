' A section report whose page header joins the company city, province and postal code with single
' spaces into one text box, both before and after the header prints.
Imports GrapeCity.ActiveReports
Imports NorreLio.ObberenEnterprise
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Public Class arPrjClaimStatementsSummary
    Inherits GrapeCity.ActiveReports.SectionReport

    Private Sub PageHeader1_BeforePrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader1.BeforePrint
        ' ToString is called on each value directly, so all three must be set; for example, city
        ' Springfield, province ON and postal A1A 1A1 give "Springfield ON A1A 1A1".
        Me.TextBox16.Value() = (Me.CoCity.Value.ToString() & " " & Me.CoProvince.Value.ToString() & " " & Me.CoPostal.Value.ToString())
    End Sub

    Private Sub PageHeader1_AfterPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageHeader1.AfterPrint
        ' This repeats the BeforePrint assignment after the header has printed.
        Me.TextBox16.Value() = (Me.CoCity.Value.ToString() & " " & Me.CoProvince.Value.ToString() & " " & Me.CoPostal.Value.ToString())
    End Sub

End Class
End Namespace
