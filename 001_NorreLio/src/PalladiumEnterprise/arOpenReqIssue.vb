' Lays out requisition and issue lines in a landscape ActiveReports report, with numeric formats
' and a dash in place of zero values. ReportStart sets the formats once. Each detail row's Format
' handler derives txtUnitCost from the two quantities, and the footer blanks a zero grand total.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arOpenReqIssue

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arOpenReq_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        SumofValueTotal1.OutputFormat = "N"
        txtUnitCost.OutputFormat = "N"
        txtAmount.OutputFormat = "N"
        txtGrpTotalAmount.OutputFormat = "N"
        txtIssueQty.OutputFormat = "N"
        txtReqQty.OutputFormat = "N"
    End Sub

    Private Sub Section3_DetailSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3_DetailSection1.Format
        ' A zero requested quantity skips the subtraction and forces the derived value to 0.
        If (txtReqQty.Value <> 0) Then
            ' txtUnitCost keeps only the positive excess of issued over requested: issuing 12
            ' against 10 gives 2, while issuing 8 against 10 gives 0.
            If (CDec(txtIssueQty.Value) - CDec(txtReqQty.Value)) > 0 Then
                txtUnitCost.Value = CStr(CDec(txtIssueQty.Value) - CDec(txtReqQty.Value))
            Else
                txtUnitCost.Value = 0
            End If
        Else
            txtUnitCost.Value = 0
        End If
        If txtReqQty.Value = 0 Then
            txtReqQty.Text = "-"
        End If
        If (txtIssueQty.Value = 0) Then
            txtIssueQty.Text = "-"
        End If
        ' This tests the value computed above, so rows with no excess show a dash.
        If (txtUnitCost.Value = 0) Then
            txtUnitCost.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
    End Sub

    Private Sub Section4_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section4.Format
        If SumofValueTotal1.Value = 0 Then
            SumofValueTotal1.Text = "-"
        End If
    End Sub

End Class
End Namespace
