' Formats a bulk RFQ report: the page header states the date range from the StartDate and
' FinishDate parameters, each group header turns a 0 or 1 status code into a word, and each detail
' row shortens its quantity, blanks zero amounts and links the line total to the record's document
' ID.
Namespace NorreLio.PalladiumEnterprise
Public Class arBulkRFQ

    Private Sub arBulkRFQ_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

    End Sub

    Private Sub PageHeader1_BeforePrint(sender As Object, e As EventArgs) Handles PageHeader1.BeforePrint

        ' Chr(32) plus " to " puts two spaces before "to".
        txtBulkRFQ.Text = "Bulk RFQ Report " & Me.Parameters("StartDate").Value & Chr(32) & " to " & Me.Parameters("FinishDate").Value

    End Sub

    Private Sub GroupHeader1_BeforePrint(sender As Object, e As EventArgs) Handles GroupHeader1.BeforePrint
        ' Any code other than 0 or 1 keeps its raw text.
        If txtOutstandingOrApproved.Value = 0 Then
            txtOutstandingOrApproved.Text = "Outstanding"
        End If
        If txtOutstandingOrApproved.Value = 1 Then
            txtOutstandingOrApproved.Text = "Approved"
        End If
    End Sub

    Private Sub Detail1_BeforePrint(sender As Object, e As EventArgs) Handles Detail1.BeforePrint
        ' Zero amounts print as a single space rather than 0.
        If txtdecLinePriceEa1.Value = 0D Then
            txtdecLinePriceEa1.Text = Chr(32)
        End If
        If txtdecLineDiscAmt1.Value = 0D Then
            txtdecLineDiscAmt1.Text = Chr(32)
        End If
        If txtdecLineTotAmt1.Value = 0D Then
            txtdecLineTotAmt1.Text = Chr(32)
        End If
    End Sub


    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        ' Uses the fewest decimals, up to three, that give the exact value: 2.50 fails at 0 places
        ' (rounds to 2), matches at 1 and shows 2.5, while 1.23456 falls through to 1.235.
        If Math.Round(Me.Fields("decQty").Value, 0) = Me.Fields("decQty").Value Then
            Me.txtdecQty1.Value = Math.Round(Me.Fields("decQty").Value, 0)
        Else
            If Math.Round(Me.Fields("decQty").Value, 1) = Me.Fields("decQty").Value Then
                Me.txtdecQty1.Value = Math.Round(Me.Fields("decQty").Value, 1)
            Else
                If Math.Round(Me.Fields("decQty").Value, 2) = Me.Fields("decQty").Value Then
                    Me.txtdecQty1.Value = Math.Round(Me.Fields("decQty").Value, 2)
                Else
                    Me.txtdecQty1.Value = Math.Round(Me.Fields("decQty").Value, 3)
                End If
            End If
        End If

        ' The link target is the current record's strOrdRFQDocID value.
        txtdecLineTotAmt1.HyperLink = Me.Fields("strOrdRFQDocID").Value

    End Sub

End Class
End Namespace
