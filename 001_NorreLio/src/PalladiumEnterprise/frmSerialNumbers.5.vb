' Handles edit, delete and cell-button events for the serial number grid. Clearing column 3 resets
' the row's quantity (column 4) and expiry date (column 7) and reruns the search. A new date in
' column 7 is checked against today under the expiry authorisation setting. A bin code typed into
' column 2 is looked up among the bins allowed for the part, and the bin picker opens when nothing
' matches. The picker and the lookup both write the bin name into column 2 and the bin id into
' column 17; the picker also fills the available quantity in column 18.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    'Add Bit for change status of AP Credit Note to full approved [No Need to Unapprove for Aerospace Client]

#Region " Events "
    Private Sub flxSerialNumbers_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSerialNumbers.AfterEdit
        Dim strBin As String

        Try
            ' FlxAfterEdit runs for every edited column before any of the column-specific handling
            ' below.
            FlxAfterEdit(e.Col, e.Row, False, False)
            If e.Col = 3 Then
                ' The reset happens only when column 3 has just been cleared; a non-empty value
                ' leaves quantity and expiry as they are.
                If flxSerialNumbers.Item(e.Row, e.Col) = "" Then
                    ' Quantity starts at 0 when intType is 1 or dimensions are in use, and at 1
                    ' otherwise.
                    If intType = 1 Then
                        flxSerialNumbers(e.Row, 4) = 0D
                    Else
                        If blnDimensions Then
                            flxSerialNumbers(e.Row, 4) = 0D
                        Else
                            If intType = 2 Then
                                flxSerialNumbers(e.Row, 4) = 1D
                            Else
                                flxSerialNumbers(e.Row, 4) = 1D
                            End If
                        End If
                    End If
                    'set default expiry date
                    If blnExpiryDate Then
                        If intType = 1 Then
                            ' For intType 1 with expiry dates on, clInvLotNumber derives the
                            ' default expiry from the transaction date and intExpireDays; every
                            ' other case uses the current date and time.
                            flxSerialNumbers(e.Row, 7) = clInvLotNumber.GetDefaultExpiryDate(dtTransactionDate, intExpireDays)
                        Else
                            flxSerialNumbers(e.Row, 7) = Date.Now
                        End If
                    Else
                        flxSerialNumbers(e.Row, 7) = Date.Now
                    End If
                    ' Column 15 is emptied before DoSearch, so the search runs with no value in
                    ' it.
                    flxSerialNumbers(e.Row, 15) = Nothing
                    DoSearch()
                End If
            End If

            If e.Col = 7 Then
                If blnExpiryDate Then
                    ' Both dates are formatted as yyyy-MM-dd text with the time zeroed and
                    ' compared as strings. A date equal to today therefore counts as expired, as
                    ' does any earlier date.
                    If CDate(flxSerialNumbers.Item(e.Row, e.Col)).ToString("yyyy-MM-dd 00:00:00") <= Date.Now.ToString("yyyy-MM-dd 00:00:00") Then
                        ' With setting 1 the user may keep the expired date, and any answer other
                        ' than Yes puts the current date back. With setting 2 the date is always
                        ' replaced. Any other value accepts the date without a message.
                        If intExpiryDateAuth = 1 Then
                            If MessageBox.Show(strNameConv & " Number has Expired." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                                flxSerialNumbers(e.Row, e.Col) = Date.Now
                            End If
                        ElseIf intExpiryDateAuth = 2 Then
                            MessageBox.Show("Your System Administrator has determined that " & strNameConv & " Numbers with Expired Dates cannot be selected. Please select the appropriate " & strNameConv & " Number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            flxSerialNumbers(e.Row, e.Col) = Date.Now
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If e.Col = 2 Then
                strBin = CStr(Me.flxSerialNumbers.Item(e.Row, e.Col))
                ' The connection is opened only if it is not already open, and it stays open after
                ' the lookup.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim strLocationBin As String = ""
                Dim resLocationName As String = CStr(Me.flxSerialNumbers.Item(e.Row, 1))
                ' A row matches only on the part number, the location in column 1, the typed bin
                ' code, and a bin id found in the comma-separated strBinIds list, which
                ' fnSplitStringAsTable splits.
                Dim cmdPickBin As New SqlCommand("SELECT IBE.lngBinId," & _
                                                        "ILB.strBinCode," & vbTab & _
                                                        "ILB.strDescription," & vbTab & _
                                                        "IBE.strLocName," & vbTab & _
                                                        "IBE.strPartNumber," & vbTab & _
                                                        "decMaximumQty,decAvail," & vbTab & _
                                                        "decOnHand," & vbTab & _
                                                        "0 As decIssueQty " & _
                                                        "FROM tblInvExtBin IBE " & _
                                                        "INNER JOIN tblInvLocBin ILB ON ILB.strLocName = IBE.strLocName AND ILB.lngId = IBE.lngBinId  " & _
                                                        "WHERE IBE.strLocName = @SQstrLocationName AND IBE.strPartNumber = @SQstrPartNumber  " & _
                                                        "AND ILB.strBinCode= @SQBinCOde AND ILB.lngID IN (Select Cast(Value as bigint) From dbo.fnSplitStringAsTable(@SQstrBinIds,',')) " & _
                                                        "ORDER BY IBE.lngBinId, IBE.strLocName", cn)

                'Add in Part Number
                cmdPickBin.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                'add selected Location Bin
                cmdPickBin.Parameters.AddWithValue("@SQstrLocationName", resLocationName)
                'add selected Bin Code
                cmdPickBin.Parameters.AddWithValue("@SQBinCode", CStr(Me.flxSerialNumbers.Item(e.Row, e.Col)))
                'add Allowable Bins
                cmdPickBin.Parameters.AddWithValue("@SQstrBinIds", strBinIds)
                ' SingleRow reads only the first match. Because results are sorted by bin id, the
                ' lowest bin id wins when several bins match.
                Using drPickBin As SqlDataReader = cmdPickBin.ExecuteReader(CommandBehavior.SingleRow)

                    If drPickBin.HasRows Then
                        drPickBin.Read()
                        strLocationBin = CStr(drPickBin.Item(1))

                        ' The stored bin code replaces the typed text, and the matching bin id
                        ' goes into column 17.
                        Me.flxSerialNumbers.Item(e.Row, e.Col) = strLocationBin
                        Me.flxSerialNumbers.Item(e.Row, 17) = CLng(drPickBin(0))
                        drPickBin.Close()
                    Else
                        drPickBin.Close()
                        ' When the code is unknown or not allowed, the cell is reselected and the
                        ' picker is opened for the same row and column so the user can choose a
                        ' valid bin.
                        Beep()
                        Me.flxSerialNumbers.Select(e.Row, e.Col, True)
                        Dim PassEventRow As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                        flxSerialNumbers_CellButtonClick(Nothing, PassEventRow)
                        Exit Sub
                    End If
                End Using
            End If
        Catch lException As Exception
            ' Errors from any step are shown in a dialog and not rethrown, so the grid keeps
            ' whatever values were already written.
            ErrorDialog.Show(lException, Me, False)
        End Try
    End Sub

    Private Sub flxSerialNumbers_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSerialNumbers.AfterDeleteRow
        ' After a delete, row 1 column 1 is selected only when a row remains beyond row 0.
        GoodToGo(False)
        If flxSerialNumbers.Rows.Count > 1 Then
            flxSerialNumbers.Select(1, 1, True)
        End If

    End Sub

    Private Sub flxSerialNumbers_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSerialNumbers.BeforeDeleteRow
        ' A row whose column 0 holds a value cannot be deleted while either the GRV or the DA
        ' accrual type is non-zero.
        If Len(CStr(flxSerialNumbers(e.Row, 0))) > 0 And intGRVAccrualType <> 0 Then
            'We are dealing with a PRH that could be reversed or throw away via Discard by the GRV
            e.Cancel = True 'stop the delete of posted item
            Exit Sub
        End If
        If Len(CStr(flxSerialNumbers(e.Row, 0))) > 0 And intDAAccrualType <> 0 Then
            'We are dealing with a PRH that could be reversed or throw away via Discard by the GRV
            e.Cancel = True 'stop the delete of posted item
        End If
    End Sub

    Private Sub flxSerialNumbers_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSerialNumbers.BeforeEdit
        ' Row 0 is never checked here.
        If e.Row = 0 Then
            Exit Sub
        End If
        ' Columns 3, 4 and 7 are locked on rows whose column 0 holds a value. Column 7 is also
        ' locked when the flag in column 16 is true.
        If e.Col = 3 Or e.Col = 4 Or e.Col = 7 Then
            If Len(CStr(flxSerialNumbers(e.Row, 0))) > 0 Then
                e.Cancel = True
            ElseIf e.Col = 7 Then
                If CBool(flxSerialNumbers(e.Row, 16)) = True Then e.Cancel = True
            End If

        End If

    End Sub

    Private Sub flxSerialNumbers_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSerialNumbers.CellButtonClick

        If e.Col = 4 Then
            ' Dimensions load only when column 3 holds a value. For the listed transaction types
            ' they load only when bitCreateSerialForceFully is set; for all other types they
            ' always load.
            If flxSerialNumbers.Item(e.Row, 3) <> "" Then
                'Sales Invoice or Inventory Adjustment Out
                If TransactionType = TranType.SalesInvoice Or TransactionType = TranType.InventoryAdjOut Or TransactionType = TranType.InvTransferOut Or TransactionType = TranType.InvAssemblyComponents Or TransactionType = TranType.InventoryStockIn Or TransactionType = TranType.InventoryStockOut _
                    Or TransactionType = TranType.InvManufactureComponents Or blnManReversal And TransactionType = TranType.InvManufactureAssembly Or TransactionType = TranType.InvRepackOriginal Or (TransactionType = TranType.PurchaseInvoice And blnAccountsPayable = False) Then
                    If bitCreateSerialForceFully = True Then
                        LoadDimensions(e.Row)
                    End If
                Else
                    LoadDimensions(e.Row)
                End If
            End If
        ElseIf e.Col = 2 Then
            ' The picker opens in single-select add-quantity mode with the row's quantity from
            ' column 4 and only the bins listed in strBinIds.
            Dim res As New winInvLocBinPicker(InvLocationBinPickerModuleType.SingleSelectAddQty, strPartNumber, strLocation, CDec(flxSerialNumbers.Item(e.Row, 4)), Nothing, Nothing, False, "", strBinIds, False, False, False, False, False, False, 0D)
            res.ShowDialog()
            ' The picker's results are written back without checking the dialog result.
            flxSerialNumbers.Item(e.Row, 2) = res.strBinName
            flxSerialNumbers.Item(e.Row, 18) = res.decAvailQty
            flxSerialNumbers.Item(e.Row, 17) = res.lngBinId
        End If
    End Sub

#End Region

End Class
End Namespace
