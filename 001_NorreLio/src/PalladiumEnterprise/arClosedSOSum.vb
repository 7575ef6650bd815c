' Formats an ActiveReports summary report: at report start it picks a number format for the total
' and remaining amount boxes, and as each record's section is laid out it links the total box to
' that record's document number.
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arClosedSOSum

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

#Region "DS"
  Private Sub arClosedSOSum_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
    ' Only a value of exactly 2 gives two decimals; any other value, such as 0 or 3, gives whole
    ' numbers, so 1234.56 shows as 1,234.56 or as 1,235.
    If DecimalPlaces.Value = 2 Then
      Total1.OutputFormat = "#,##0.00"
      Remain1.OutputFormat = "#,##0.00"
      SumofTotal1.OutputFormat = "#,##0.00"
      SumofRemain2.OutputFormat = "#,##0.00"
      SumofTotal2.OutputFormat = "#,##0.00"
      SumofRemain1.OutputFormat = "#,##0.00"
    Else
      Total1.OutputFormat = "#,##0"
      Remain1.OutputFormat = "#,##0"
      SumofTotal1.OutputFormat = "#,##0"
      SumofRemain2.OutputFormat = "#,##0"
      SumofTotal2.OutputFormat = "#,##0"
      SumofRemain1.OutputFormat = "#,##0"
    End If
  End Sub
#End Region

  Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
    ' Runs as Section3 is formatted for each record, so the link follows the current row's
    ' DocNumber rather than one set at report start.
    Total1.HyperLink = Fields("DocNumber").Value
  End Sub


End Class
End Namespace
