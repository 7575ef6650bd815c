' Sets the amount's number format once when the report starts, then links each printed amount to
' its record's strInvDADoc value.
Namespace Palladium.Reports
Public Class arPODManagement

    Private Sub arPODManagement_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only a value of 2 gives two decimals, as in 1,234.50; any other value rounds to whole
        ' numbers, as in 1,235.
        If DecimalPlaces.Value = 2 Then
            decAmount.OutputFormat = "#,##0.00"
        Else
            decAmount.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Runs each time Section3 formats, so the link follows the current record.
        decAmount.HyperLink = Fields("strInvDADoc").Value.ToString()

    End Sub
End Class
End Namespace
