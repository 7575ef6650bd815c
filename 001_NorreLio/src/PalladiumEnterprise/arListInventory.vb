' ActiveReports section report whose Format handlers turn coded field values into display text:
' each detail row shows the auto-build flag as Y or N, and each group header names its type code.
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arListInventory

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format

        If Fields("bitAutoBuild").Value = True Then bitAutoBuild1.Text = "Y"
        If Fields("bitAutoBuild").Value = False Then bitAutoBuild1.Text = "N"

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupHeaderSection1.Format

        ' Codes other than 1, 4 and 5 set no text here.
        If Fields("intType").Value = 1 Then GroupNameintType1.Text = "Item"
        If Fields("intType").Value = 4 Then GroupNameintType1.Text = "Service"
        If Fields("intType").Value = 5 Then GroupNameintType1.Text = "Expense"

    End Sub

End Class
End Namespace
