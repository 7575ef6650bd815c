' Formats report totals with two or zero decimals according to DecimalPlaces, then for each
' Section3 row links Total1 to its journal and date, or shows a dash when the journal is zero.
Namespace NorreLio.PalladiumEnterprise
Public Class arDocTrans

   Public IsHyperLinkEnabled = True

    Private Sub arDocTrans_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Any value other than 2 gives whole numbers.
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            SumofTotal1.OutputFormat = "#,##0.00"
        Else
            Total1.OutputFormat = "#,##0"
            SumofTotal1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        If IsHyperLinkEnabled Then
            If Me.Fields("Journal").Value <> 0 Then
                ' The link text is the journal, a semicolon, then the date, so journal 15 gives
                ' "15;" followed by the date text.
                Total1.HyperLink = Me.Fields("Journal").Value.ToString() + ";" + Me.Fields("Document Date").Value.ToString()
            Else
                Total1.HyperLink = Nothing
                Journal1.Text = "-"
            End If
        End If

    End Sub

End Class
End Namespace
