' Handles events on the purchase entry grid and fills rows from items chosen in an inventory
' picker. Deleting a row first checks serial and lot rules, then drops the bin entries tied to
' that row's id and document number. For each picked item, the item code is written and the
' after-edit routine runs. The quantity is then either written directly or left to dimension
' loading, depending on the item's dimension profile. Moving between cells refreshes button states
' and warehouse details for the current row.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Private Members"


#End Region

    Private Sub flxPurchases_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.BeforeDeleteRow
        ' Deletion is cancelled when serial or lot rules forbid changing this row.
        If AllowSerialLotRowChange(e.Row) = False Then e.Cancel = True : Exit Sub

        intDeletingRowNo = flxPurchases(e.Row, 60)
        ' Column 54 holds a per-row document number; when it is blank, the form's document number
        ' is used instead.
        If Not String.IsNullOrWhiteSpace(flxPurchases(e.Row, 54)) Then
            strDeletingRowDocumentNo = flxPurchases(e.Row, 54)
        Else
            strDeletingRowDocumentNo = txtDocNumber.Text
        End If
        ' Both lists drop only the entries that match this row id and this document.
        listInvBinExt.RemoveAll(Function(x) x.intRowId = intDeletingRowNo And x.strDocId = strDeletingRowDocumentNo)
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = intDeletingRowNo And x.strDocId = strDeletingRowDocumentNo)
    End Sub
    Private Sub PopulateResultsToGrid(Row As Integer, Col As Integer, Form As frmInvPickerNew)
        strAutoSearch = ""
        flxPurchases.FinishEditing(True)

        Dim dblQuantity As Decimal = 1
        Dim blnAutoInvoke As Boolean = False
        Dim intRowCnt As Integer = Form.SelectedItems.Count
        For Each item In Form.SelectedItems
            flxPurchases.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            flxPurchases(Row, 1) = item.ItemCode
            blnGridEntered = True
            FlxAfterEdit(Col, Row, False, False, False, True, False)

            ' When column 57 is true, the quantity, dimension lookup and row tracking are skipped
            ' for this item.
            If CBool(flxPurchases(Row, 57)) = False Then
                dblQuantity = item.Quantity
                ' Returns store negative quantities, so a picked 3 becomes -3. A zero quantity
                ' becomes -1 for returns and 1 otherwise.
                If TransactionType = PurchaseType.PurchaseReturns AndAlso dblQuantity > 0 Then
                    dblQuantity = dblQuantity * -1
                End If
                If dblQuantity = 0 Then
                    If TransactionType = PurchaseType.PurchaseReturns Then
                        dblQuantity = -1
                    Else
                        dblQuantity = 1
                    End If
                End If

                ' Auto-invoke is set only when the absolute quantity is exactly 1, so -1 gives
                ' true and 2 gives false.
                If IIf(dblQuantity < 0, dblQuantity * -1, dblQuantity) = 1D Then
                    blnAutoInvoke = True
                Else : blnAutoInvoke = False
                End If

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmd As New SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles (NOLOCK) WHERE strDimProCode = @SQstrDimProCode", cn)
                    cmd.Parameters.AddWithValue("@SQstrDimProCode", flxPurchases(Row, 55))

                    ' When the profile's auto-invoke flag is set, LoadDimensions fills the row
                    ' instead of the quantity. A missing profile row converts to False.
                    If CBool(cmd.ExecuteScalar) Then
                        LoadDimensions(Row)
                    Else
                        flxPurchases(Row, 4) = dblQuantity
                    End If


                Catch ex As Exception
                    ' The quantity is still written if the lookup fails, so the row is never left
                    ' without one.
                    flxPurchases(Row, 4) = dblQuantity
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try

                If Not blnAutoInvoke Then
                    ' A cancelled serial or lot entry also forces auto-invoke. The flag is cleared
                    ' only after all items are processed.
                    blnAutoInvoke = blnSNLotCancelled
                End If
                FlxAfterEdit(4, Row, blnAutoInvoke, False, False, False, False)

                'Track this row on the flex grid - prevents some of userchanged events to fire when adding items to grid via CreatePurchases via doc picker.
                flxPurchases(Row, 58) = Guid.NewGuid
            End If

            ' With several selections, each later item goes into the grid's last row rather than
            ' the starting row.
            If intRowCnt > 1 Then
                Row = flxPurchases.Rows.Count - 1
            End If
        Next

        blnSNLotCancelled = False
    End Sub

    Private Sub flxPurchases_EnterCell(sender As Object, e As EventArgs) Handles flxPurchases.EnterCell
        ' Column 6 is skipped by sending Tab whenever it is entered.
        If flxPurchases.Selection.c1 = 6 Then SendKeys.Send("{TAB}")
    End Sub

    Private Sub flxPurchases_RowColChange(sender As Object, e As EventArgs) Handles flxPurchases.RowColChange

        lblWHInfo.Text = String.Empty
        If flxPurchases.Row >= 1 Then

            btnViewImages.Enabled = CInt(flxPurchases(flxPurchases.Row, 49)) > 0

            ' A value of 5 in column 22 always disables inventory enquiries, whatever the user's
            ' rights.
            If CInt(flxPurchases(flxPurchases.Row, 22)) = 5 Then
                btnInvEnquiries.Enabled = False
            Else
                btnInvEnquiries.Enabled = PL_oCurrentUser.InvBrowser And Not IsNothing(flxPurchases(flxPurchases.Row, 1))
            End If

            btnPurchaseHistory.Enabled = PL_oCurrentUser.InvBrowser And Not IsNothing(flxPurchases(flxPurchases.Row, 1))

            GetWarehouseDetails(flxPurchases.Row)
        End If
    End Sub

End Class
End Namespace
