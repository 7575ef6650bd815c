' Recomputes the withholding tax amount whenever the withholding tax code selection changes. It
' totals the receipt amounts of all allocation rows and reads the tax exemptions for the current
' row's account from the database. It then builds a tax line from the shared payment tax codes and
' keeps it in oTaxLine. Outside an open transaction, the computed total is written to the amount
' control and, when not yet recorded, to the current setup row.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


#Region "EVENT - Withhold Tax Code - CHANGED"
    Private Sub cboWTTaxCode_SelectedIndexChanged(sender As Object, e As System.Windows.RoutedEventArgs)
        Dim WTTaxCode As String
        Dim WTGrossTot As Decimal
        WTGrossTot = 0
        Dim blnOPenCon As Boolean = False

        Try
            ' With nothing selected the calculation is skipped, WTGrossTot stays 0, and the amount
            ' control below is still set to zero.
            If cboWTTaxCode.SelectedIndex >= 0 Then
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    blnOPenCon = True
                End If

                ' The hidden combo's items are read by the visible combo's index, so the two lists
                ' must stay in the same order.
                WTTaxCode = cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)

                Dim oRow As BMAllocations = gcAllocations.CurrentItem
                Dim amount As Decimal = 0

                ' Every allocation row counts, not just the current one: rows of 100 and 50 give
                ' 150.
                For Each row As BMAllocations In gcAllocations.ItemsSource
                    amount = amount + row.ReceiptAmount
                Next

                Dim oTaxExemptions As New NorreLio.Palladium.Common.Tax.clTaxExemptions

                Dim oCMD1 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorExWT WHERE strVendName = @SQVendName", cn, TransG)
                ' A DBNull name never satisfies the "=" comparison, so no exemptions are loaded.
                If oRow Is Nothing Then
                    oCMD1.Parameters.AddWithValue("@SQVendName", DBNull.Value)
                Else
                    oCMD1.Parameters.AddWithValue("@SQVendName", oRow.AccountName)
                End If

                Using oDR As SqlClient.SqlDataReader = oCMD1.ExecuteReader
                    Do While oDR.Read
                        oTaxExemptions.Add(oDR(0))
                    Loop
                    oDR.Close()
                End Using

                With oTaxCodesPayments
                    Dim oItem As New clTaxLine(oTaxCodesPayments, oTaxExemptions, Nothing)
                    oItem.InputTaxCode = WTTaxCode
                    oItem.InputLineAmount = amount

                    ' All detail lines are marked included before any amount is read.
                    For lnCount = 0 To oItem.Count - 1
                        oItem.DetailLine(lnCount).Included = True
                    Next

                    For lnCount = 0 To oItem.Count - 1
                        Dim WTGross As Decimal = 0
                        ' The sign is flipped: a return amount of -15 adds 15 to the total.
                        WTGross = oItem.DetailLine(lnCount).ReturnTaxAmount * -1
                        WTGrossTot = WTGrossTot + WTGross
                    Next

                    oTaxLine = oItem
                End With
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
        Finally
            ' The connection is closed only if this handler opened it.
            If blnOPenCon = True Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try


        blnFromTaxLineButton = True

        ' Errors are shown and swallowed above, so this block still runs with whatever total was
        ' reached.
        If blnOpenTransaction = False Then
            nudWithholdTaxAmt.Value = WTGrossTot

            If blnRecorded = False Then
                Dim oRow As BMSetup = gcBankManager.CurrentItem
                oRow.WithholdingTaxCode = cboWTTaxCode.DisplayText
                oRow.WHTAmt = nudWithholdTaxAmt.Value
            End If
        End If

        blnFromTaxLineButton = False

    End Sub
#End Region


End Class
End Namespace
