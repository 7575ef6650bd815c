' Fills the reference and customer number boxes from the purchase grid's copied-from columns: the
' one shared reference, or "Copied From Many" when rows differ.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    Private Sub CheckReferenceCopied()

        Try

            Dim strRefCopied, strCustNumCopied As String

            strRefCopied = ""
            strCustNumCopied = ""

            ' Row 0 is the header row, so the scan starts at 1.
            For i As Integer = 1 To Me.flxPurchases.Rows.Count - 1
                If Len(Me.flxPurchases(i, 44)) > 0 Then
                    If strRefCopied = "" Then
                        strRefCopied = Me.flxPurchases(i, 44)
                        ' The customer number is taken from the first row that has a reference.
                        strCustNumCopied = Me.flxPurchases(i, 45)
                    Else
                        If strRefCopied <> Me.flxPurchases(i, 44) Then
                            ' The shared flag is only set here, never cleared, so a True left from
                            ' before also gives "Copied From Many".
                            blnSalesOrderCopyMulti = True
                            Exit For
                        End If
                    End If
                End If
            Next

            If blnSalesOrderCopyMulti = True Then
                Me.txtARRef.Text = "Copied From Many"
                Me.txtARCustNumber.Text = "Copied From Many"
            Else
                ' With no referenced rows, both boxes are cleared.
                Me.txtARRef.Text = strRefCopied
                Me.txtARCustNumber.Text = strCustNumCopied
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

End Class
End Namespace
