' Option Compare Text makes the StrComp location check below case-insensitive. The code handles
' button clicks and edits in the original-items grid of the repacking form. Column 1 opens an item
' picker and writes each chosen item into consecutive rows. Column 3 opens a location picker; for
' serial-tracked rows (column 11) it either restores serial data saved by an earlier move, when
' the location goes back to the saved one, or saves the current serial data into the Old fields
' and blanks it. Column 10 refreshes serial numbers and column 5 opens the bin picker, while the
' item and location paths end in FlxAfterEditOriginalIItems.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmInvRepacking
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The action depends on the clicked column, and any exception from these actions is
        ''' reported through ErrorDialog instead of escaping the event.
        ''' </summary>
        Private Sub flxOriginalIItems_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxOriginalIItems.CellButtonClick
            Dim frmNewPick As frmInvPickerNew
            Dim picker As frmInvLocationPicker
            Dim A As Integer
            Dim Count As Integer
            Dim SOIList As clSerialNumbers
            Dim Qty As Decimal
            Dim NotRegularSerial As Integer

            Try

                If e.Col = 1 Then
                    'Original Item Lookup Button
                    frmNewPick = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                    ' strAutoSearch has just been handed to the picker, so it is cleared here and
                    ' a later lookup does not start with the same search text.
                    strAutoSearch = ""
                    frmNewPick.ShowList = True
                    If frmNewPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                    PopulateResultsToBatchInGrid(e.Row, e.Col, frmNewPick)

                ElseIf e.Col = 3 Then
                    ' Original Location Window Required 
                    If CBool(flxOriginalIItems(e.Row, 11)) = True Then

                        ' The row's UserData holds its serial list. If any serial has a LastDoc,
                        ' the location is locked and the method exits before the picker opens.
                        SOIList = flxOriginalIItems.Rows(e.Row).UserData
                        If SOIList IsNot Nothing Then
                            Count = SOIList.Count
                            For A = 1 To Count
                                If SOIList(A - 1).LastDoc.Length > 0 Then
                                    MessageBox.Show("Location Cannot Be Changed - One Or More Serial Numbers Have Been Returned To Stock.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                            Next A

                        End If

                    End If
                    picker = New frmInvLocationPicker(CStr(flxOriginalIItems(e.Row, 1)), True, 1, False)
                    If picker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                    ' Only the first selected entry is used as the new location.
                    flxOriginalIItems(e.Row, 3) = picker.lvwInventory.SelectedItems(0).Text
                    GetWarehouseDetailsOI(e.Row)


                    If CBool(flxOriginalIItems(e.Row, 11)) = True Then
                        SOIList = flxOriginalIItems.Rows(e.Row).UserData
                        If SOIList IsNot Nothing Then
                            ' A non-empty OldLocation on the first serial means an earlier
                            ' location change saved the serial data. If the new location matches
                            ' it, the saved values are copied back and the row returns to
                            ' Assigned.
                            If SOIList(0).OldLocation.Length > 0 Then
                                If StrComp(SOIList(0).OldLocation, CStr(flxOriginalIItems(e.Row, 3))) = 0 Then
                                    flxOriginalIItems(e.Row, 10) = "Assigned"
                                    Qty = 0
                                    Count = SOIList.Count
                                    For A = 1 To Count
                                        SOIList(A - 1).SerialNumber = SOIList(A - 1).OldSerialNumber
                                        SOIList(A - 1).Location = SOIList(A - 1).OldLocation
                                        SOIList(A - 1).Quantity = SOIList(A - 1).OldQuantity
                                        SOIList(A - 1).ExpiryDate = SOIList(A - 1).OldExpiryDate
                                        SOIList(A - 1).LastDoc = SOIList(A - 1).OldLastDoc

                                        ' Once restored, the Old fields go back to their empty
                                        ' defaults: blank text, quantity 1 and the current date.
                                        SOIList(A - 1).OldSerialNumber = ""
                                        SOIList(A - 1).OldLocation = ""
                                        SOIList(A - 1).OldQuantity = 1
                                        SOIList(A - 1).OldExpiryDate = Date.Now
                                        SOIList(A - 1).OldLastDoc = ""

                                        ' The restored quantities are summed for the row. For
                                        ' example, three serials of quantity 1 give 3, which
                                        ' replaces column 4 if that column differs.
                                        Qty += SOIList(A - 1).Quantity
                                    Next A

                                    If Qty <> CDec(flxOriginalIItems(e.Row, 4)) Then
                                        flxOriginalIItems(e.Row, 4) = Qty
                                    End If
                                End If

                            Else
                                ' This is the first move away from the serials' location, so the
                                ' row becomes Unassigned and the serial data is saved before it is
                                ' cleared.
                                flxOriginalIItems(e.Row, 10) = "Unassigned"

                                ' The value stays 1 if the query throws. If no row matches, CInt
                                ' of the empty result gives 0.
                                NotRegularSerial = 1
                                Try

                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                    Dim SerialQuery As SqlCommand = New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) " & "FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & "WHERE tblInv.strPartNumber = @SQPart", cn)
                                    SerialQuery.Parameters.AddWithValue("@SQPart", flxOriginalIItems(e.Row, 1))


                                    NotRegularSerial = CInt(SerialQuery.ExecuteScalar)

                                Catch ex As Exception
                                    ErrorDialog.Show(ex, Me)
                                Finally
                                    Try
                                        ' Closing errors are swallowed so that they cannot hide
                                        ' the outcome of the query.
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch
                                    End Try
                                End Try
                                Count = SOIList.Count
                                For A = 1 To Count
                                    SOIList(A - 1).OldSerialNumber = SOIList(A - 1).SerialNumber
                                    SOIList(A - 1).OldLocation = SOIList(A - 1).Location
                                    SOIList(A - 1).OldQuantity = SOIList(A - 1).Quantity
                                    SOIList(A - 1).OldExpiryDate = SOIList(A - 1).ExpiryDate
                                    SOIList(A - 1).OldLastDoc = SOIList(A - 1).LastDoc

                                    SOIList(A - 1).SerialNumber = ""
                                    SOIList(A - 1).Location = ""
                                    ' For serial type 1, each cleared serial gets quantity 0; any
                                    ' other type gets 1. So two serials of type 3 keep a quantity
                                    ' of 1 each.
                                    If NotRegularSerial = 1 Then
                                        SOIList(A - 1).Quantity = 0
                                    Else
                                        SOIList(A - 1).Quantity = 1
                                    End If

                                    SOIList(A - 1).ExpiryDate = Date.Now
                                    SOIList(A - 1).LastDoc = ""
                                Next A
                                RefreshSerialNumbersOriginalItems(e.Row)

                            End If
                        End If
                    End If

                    ' This runs for every location change that was not cancelled, so the row's
                    ' dependent values follow the new location.
                    FlxAfterEditOriginalIItems(e.Col, e.Row, False, False)


                ElseIf e.Col = 10 Then
                    ' Serial numbers are only refreshed when the row has an item code and a
                    ' non-zero quantity.
                    If Len(CStr(flxOriginalIItems(e.Row, 1))) = 0 Then Exit Sub
                    If CDec(flxOriginalIItems(e.Row, 4)) = 0 Then Exit Sub

                    RefreshSerialNumbersOriginalItems(e.Row)

                ElseIf e.Col = 5 Then
                    'BIN Window Required 
                    OpenBinPicker(e.Row, GridType.OriginalItem)

                End If


            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try

        End Sub

        ''' <summary>
        ''' Writes the picker's selections into the rows from Row onward, one row per item.
        ''' FinishEditing first commits any open cell edit so that it cannot overwrite these values.
        ''' </summary>
        Private Sub PopulateResultsToBatchInGrid(Row As Integer, Col As Integer, Form As frmInvPickerNew)
            strAutoSearch = ""
            flxOriginalIItems.FinishEditing(True)

            Dim RowsUsed As Integer = 0
            Dim Qty As Decimal = 1
            Dim isSingleQty As Boolean = False

            For Each item As frmInvPickerNew.SelectedItem In Form.SelectedItems
                ' The after-edit handler runs for the item code before the quantity is set, which
                ' lets it fill column 14 for the new item.
                flxOriginalIItems(Row + RowsUsed, Col) = item.ItemCode
                FlxAfterEditOriginalIItems(Col, Row + RowsUsed, False, False)

                ' Qty Auto Index is not being populated
                If CBool(flxOriginalIItems(Row + RowsUsed, 14)) = False Then
                    Qty = item.Quantity
                    If Qty = 0 Then
                        Qty = 1
                    End If

                    If Qty = 1 Then
                        isSingleQty = True
                    Else
                        isSingleQty = False
                    End If

                    ' Columns 4 and 17 both get the same starting quantity before the quantity
                    ' after-edit runs.
                    flxOriginalIItems(Row + RowsUsed, 4) = Qty
                    flxOriginalIItems(Row + RowsUsed, 17) = Qty
                    FlxAfterEditOriginalIItems(4, Row + RowsUsed, isSingleQty, False)
                End If

                RowsUsed += 1
            Next
        End Sub

        Private Sub flxOriginalIItems_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxOriginalIItems.AfterEdit
            ' Manual edits go through the same after-edit path, and Tab is recorded as the last
            ' key for this grid.
            FlxAfterEditOriginalIItems(e.Col, e.Row, False, False)
            _lastKeysOI = Keys.Tab
        End Sub

    End Class
End Namespace
