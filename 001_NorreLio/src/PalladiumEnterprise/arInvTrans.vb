' Each Section3 row in this inventory transaction report is captioned by mapping its numeric
' Module field to a transaction-type label in TransType1 as the section formats.
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvTrans
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arInvTrans_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart

    End Sub

  Private Sub Section3_Format(sender As Object, e As System.EventArgs) Handles Section3.Format
    ' Module values 1 through 8 get fixed captions, and any other value falls through to UNKNOWN.
    If Me.Fields("Module").Value = 1 Then
      Me.TransType1.Text = "Purchases"
    ElseIf Me.Fields("Module").Value = 2 Then
      Me.TransType1.Text = "Sales"
    ElseIf Me.Fields("Module").Value = 3 Then
      Me.TransType1.Text = "Assembly"
    ElseIf Me.Fields("Module").Value = 4 Then
      ' Module 4 is split by the Source prefix, so Source "SC/0012" shows "Stock Count" and any
      ' other source shows "Adjustments".
      If Me.Fields("Source").Value.ToString.StartsWith("SC/") Then
        Me.TransType1.Text = "Stock Count"
      Else
        Me.TransType1.Text = "Adjustments"
      End If

    ElseIf Me.Fields("Module").Value = 5 Then
      Me.TransType1.Text = "Transfers"
    ElseIf Me.Fields("Module").Value = 6 Then
      Me.TransType1.Text = "Landed Cost"
    ElseIf Me.Fields("Module").Value = 7 Then
      Me.TransType1.Text = "Doc Adjusts"
    ElseIf Me.Fields("Module").Value = 8 Then
      ' Modules 7 and 8 share the same caption.
      Me.TransType1.Text = "Doc Adjusts"
    Else
      Me.TransType1.Text = "UNKNOWN"
    End If
  End Sub
End Class
End Namespace
