Namespace NorreLio.PalladiumEnterprise
Public Class arCreditNoteReasons

  ''' <summary>
  ''' Runs before any section is formatted, so each amount field and its sums get one shared number
  ''' format.
  ''' </summary>
  Private Sub arCreditNoteReasons_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
    ' Only exactly 2 gives two decimals; any other value falls to whole numbers, e.g. 1234.56
    ' shows as 1,235.
    If DecimalPlaces.Value = 2 Then
      decTotal1.OutputFormat = "#,##0.00"
      decSubTotal1.OutputFormat = "#,##0.00"
      decVAT1.OutputFormat = "#,##0.00"
      SumofdecTotal1.OutputFormat = "#,##0.00"
      SumofdecVAT1.OutputFormat = "#,##0.00"
      SumofdecSubTotal1.OutputFormat = "#,##0.00"
      SumofdecTotal2.OutputFormat = "#,##0.00"
      SumofdecVAT2.OutputFormat = "#,##0.00"
      SumofdecSubTotal2.OutputFormat = "#,##0.00"

    Else
      ' Keep this list in step with the two-decimal list above.
      decTotal1.OutputFormat = "#,##0"
      decSubTotal1.OutputFormat = "#,##0"
      decVAT1.OutputFormat = "#,##0"
      SumofdecTotal1.OutputFormat = "#,##0"
      SumofdecVAT1.OutputFormat = "#,##0"
      SumofdecSubTotal1.OutputFormat = "#,##0"
      SumofdecTotal2.OutputFormat = "#,##0"
      SumofdecVAT2.OutputFormat = "#,##0"
      SumofdecSubTotal2.OutputFormat = "#,##0"
    End If
  End Sub

  ''' <summary>
  ''' Runs per formatted row, so the link follows the current record.
  ''' </summary>
  Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
    ' Each row's total links to that row's strInvDocID value.
    decTotal1.HyperLink = Fields("strInvDocID").Value

  End Sub
End Class
End Namespace
