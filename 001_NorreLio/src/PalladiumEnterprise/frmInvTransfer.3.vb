' Handles a finished cell edit in the transfer grid flxTransfer, choosing the work by the edited
' column. A part number or barcode typed in column 0 is looked up at the From location. The row is
' then filled with description, unit, serial flags, a default quantity of 1 and a unit price,
' followed by bin loading, quantity checks and serial refresh. Quantity, price and total edits fix
' signs and keep total equal to quantity times price, or derive price from total when the total is
' edited. Bin-code edits resolve the code against the From or To location, while the shared
' connection cn is opened on demand, closed in Finally blocks, and CalcTotals runs after every
' edit unless the form is closing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Common.Helpers


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
	Inherits System.Windows.Forms.Form

    Private strManIxneliaLoc As String

	'********************************************************************************
	'   The Following Routines Process Changes from the FlexGrid
	'*******************************************************************************

    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean
        ' Holds the fallback unit price worked out from the item query, used when the From
        ' location has no stock on hand.
        Dim dblQty As Decimal
        Dim intCnt As Integer
        Dim strPartNumber As String

        ' Cleared on every edit so that only the lookups below that fail can leave text here for
        ' the autosearch call.
        strAutoSearch = ""       'Reset

        ' Edits are ignored while the form's Tag says it is closing, so no lookups or dialogs fire
        ' during shutdown.
        If Me.Tag <> "Closing" Then
            Try
                'Process Part Number.
                If Col = 0 Then
                    ' The typed text must be read before the row is cleared, because clearing
                    ' wipes column 0 along with every other cell of the row.
                    strPartNumber = flxTransfer.Item(Row, 0) 'Item Changed
                    flxTransfer.Rows(Row).Clear(ClearFlags.Content)
                    intRowId = Row 'Set New Row Id
                    ' Column 18 keeps the row's own index and is later passed to getAllBinItems so
                    ' bin data can be tied back to this row.
                    flxTransfer.Item(Row, 18) = intRowId 'Set New Row Id
                    ' Reset Row Id in Grid
                    'Check Item Valid.
                    If Len(strPartNumber) = 0 Then
                        ' An emptied part cell leaves a blank row; totals are recomputed and
                        ' nothing is looked up. The outer Finally still runs CalcTotals again on
                        ' exit.
                        CalcTotals()
                        Exit Function
                    End If
                    Try
                        ' The connection is opened only if needed, but the Finally below closes it
                        ' whenever it is not closed, so cn is left closed after every part lookup.
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        dblQty = 0
                        Dim Itemtype As String = ""

                        ' The item matches on part number or either barcode, must be intType 1,
                        ' active, and active at the From location. Column 7 reports the To
                        ' location's inactive flag, defaulting to 1 when the item has no record
                        ' there.
                        Dim cmdQuery As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, " & _
                                                       "tblInv.decLastPPUnit, tblInv.decBuyToStock, " & _
                                                       "tblInv.bitInvSerialType, " & _
                                                       "ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                                       "ISNULL(tblInvSerialTypes.bitDimensionExist,0), " & _
                                                       "ISNULL((SELECT IE.bitInactive FROM tblInvExt IE " & _
                                                       "WHERE IE.strPartNumber = tblInv.strPartNumber " & _
                                                       "AND IE.strLocName = @SQLocNameTo), 1), " & _
                                                       "tblInv.strStockUnit " & _
                                                       "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                                                       "LEFT JOIN tblInvSerialTypes " & _
                                                       "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                       "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR " & _
                                                       "tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND " & _
                                                       "(tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) " & _
                                                       "AND (tblInvExt.strLocName = @SQLocNameFrom)", cn)
                        cmdQuery.Parameters.AddWithValue("@SQPart", strPartNumber)
                        cmdQuery.Parameters.AddWithValue("@SQBarCode", strPartNumber)
                        cmdQuery.Parameters.AddWithValue("@SQLocNameFrom", cboFromLoc.Text)
                        cmdQuery.Parameters.AddWithValue("@SQLocNameTo", cboToLoc.Text)

                        Using dr As SqlDataReader = cmdQuery.ExecuteReader(CommandBehavior.SingleRow)

                            If dr.HasRows Then 'Check if Part Number and Location match and buy to stock = true.
                                dr.Read()

                                ' Because of the ISNULL default, an item with no stock record at
                                ' the To location is refused just like one marked inactive there.
                                If dr(7) Then
                                    MessageBox.Show("The To Location is not Active for this Item (" & _
                                                    strPartNumber & ").", Application.ProductName, _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    dr.Close()
                                    Beep()
                                    flxTransfer.Rows(Row).Clear(ClearFlags.Content)
                                    flxTransfer.Select(Row, 0, True)
                                    Exit Function
                                End If

                                ' Writing dr(0) back replaces a scanned barcode with the real part
                                ' number, and that part number is used by every later query for
                                ' this row.
                                Itemtype = dr(0)
                                flxTransfer.Item(Row, 0) = Itemtype
                                ' Quantity starts at 1 in both column 2 and column 19.
                                flxTransfer.Item(Row, 2) = 1D
                                flxTransfer.Item(Row, 19) = 1D

                                flxTransfer.Item(Row, 1) = CStr(dr(1))

                                '*BIN FIX (SERIAL COMBO BOX POPULATION)*

                                If cboToLoc.SelectedItem.ToLower.Equals(strManPromtekLoc.ToLower) Then
                                    ' FindStringExact returns -1 when the unit is not in the combo
                                    ' list, so column 6 is only set on an exact match.
                                    If comboBox.FindStringExact(dr(8)) <> -1 Then
                                        comboBox.SelectedIndex = comboBox.FindStringExact(dr(8))
                                        flxTransfer.Item(Row, 6) = comboBox.SelectedItem
                                    End If
                                End If
                                ' Column 5 holds the item's stock unit text whatever happened with
                                ' the combo box above.
                                flxTransfer.Item(Row, 5) = CStr(dr(8))

                                ' A row needs serial assignment (column 10) only when both the
                                ' item's serial flag and the serial type's method bit are set. It
                                ' is then marked Unassigned in column 9.
                                If CBool(dr(4)) And CBool(dr(5)) Then
                                    flxTransfer.Item(Row, 9) = "Unassigned"
                                    flxTransfer.Item(Row, 10) = CBool(dr(4))
                                Else
                                    flxTransfer.Item(Row, 10) = False
                                End If

                                ' Column 11 comes from the serial type's dimension flag and later
                                ' decides whether RefreshSerialNumbers is called.
                                flxTransfer.Item(Row, 11) = CBool(dr(6))

                                'Point Price From Location
                                dblQty = CDec(dr(2)) / CDec(dr(3))
                                dblQty = Math.Round(dblQty, 4)

                                dr.Close()
                            Else 'If no rows are found then no item of that part number
                                dr.Close()
                                Beep()
                                flxTransfer.Rows(Row).Clear(ClearFlags.Content)
                                flxTransfer.Select(Row, 0, True)

                                ' The unmatched text is kept in strAutoSearch before the
                                ' cell-button handler is invoked with a null sender, as the
                                ' autosearch comment describes.
                                strAutoSearch = strPartNumber
                                Dim e As New RowColEventArgs(Row, Col)
                                flxTransfer_CellButtonClick(Nothing, e)  'Call autosearch.
                                Exit Function
                            End If
                        End Using

                        'Populate Location price and HOH!!

                        flxTransfer.Rows(Row).UserData = Nothing
                        ' Reads the From location's stock value and on-hand quantity to price the
                        ' item at its average cost there.
                        Dim cmdGetHoHooH As New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt " & _
                                                    "WHERE strPartNumber = @SQPart " & _
                                                    "AND strLocName = @SQLoc", cn)

                        cmdGetHoHooH.Parameters.AddWithValue("@SQPart", Itemtype).SqlDbType = SqlDbType.NVarChar
                        cmdGetHoHooH.Parameters.AddWithValue("@SQLoc", cboFromLoc.Text).SqlDbType = SqlDbType.NVarChar
                        Using dr As SqlDataReader = cmdGetHoHooH.ExecuteReader(CommandBehavior.SingleRow)
                            ' A row is expected here because the item query already required a
                            ' tblInvExt record at the From location.
                            dr.Read()
                            Dim dblonHand As Decimal = dr(1)
                            If dblonHand <= 0 Then
                                flxTransfer.Item(Row, 7) = dblQty
                            Else
                                ' For example, decValue 100 with 8 on hand gives a unit price of
                                ' 12.5.
                                flxTransfer.Item(Row, 7) = Math.Round(CDec(dr(0)) / dblonHand, 4)
                            End If
                            dr.Close()
                        End Using

                        'Calculate Total value.
                        flxTransfer.Item(Row, 8) = CDec(flxTransfer.Item(Row, 7))

                        ' Bins are loaded for the resolved part number and the row id from column
                        ' 18, before available quantities are checked against them.
                        getAllBinItems(TransferType.All, flxTransfer.Item(Row, 0), CInt(flxTransfer.Item(Row, 18)))

                        ' Both the From-bin and To-bin checks run after bins are loaded, since
                        ' they rely on the bin data just fetched.
                        CheckQuantityAvailable(Row, TransferType.FromBin)
                        CheckQuantityAvailable(Row, TransferType.ToBin)

                        'Get Serials.
                        If flxTransfer.Item(Row, 11) Then
                            RefreshSerialNumbers(Row)
                        End If

                        ' Called only after a successful lookup, so a failed or refused part
                        ' leaves the grid's row count unchanged.
                        ValidateGridAddNewIfNeeded()
                    Catch ex As Exception
                        ' Rethrowing sends the error to the outer Catch, which shows it in the
                        ' error dialog; the Finally here still closes cn first.
                        Throw ex
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch
                        End Try
                    End Try

                End If

                'Process Quanity
                If Col = 2 Then

                    ' A zero quantity becomes 1 and a negative one is flipped, so -5 becomes 5
                    ' before being rounded to four places.
                    If CDec(flxTransfer.Item(Row, 2)) = 0 Then flxTransfer.Item(Row, 2) = 1D
                    If CDec(flxTransfer.Item(Row, 2)) < 0 Then
                        flxTransfer.Item(Row, 2) = CDec(flxTransfer.Item(Row, 2)) * -1
                    End If

                    flxTransfer.Item(Row, 2) = Math.Round(CDec(flxTransfer.Item(Row, 2)), 4)

                    ' Both bin checks run again because the new quantity may exceed the From bin's
                    ' stock or the To bin's maximum.
                    CheckQuantityAvailable(Row, TransferType.FromBin)
                    CheckQuantityAvailable(Row, TransferType.ToBin)

                    ' Serial handling applies only to rows flagged in column 10, and callers can
                    ' skip it with blnCancelAssign.
                    If blnCancelAssign = False And flxTransfer.Item(Row, 10) Then
                        Dim Serials As clSerialNumbers = CType(flxTransfer.Rows(Row).UserData, clSerialNumbers)

                        If Not Serials Is Nothing Then
                            Dim intSerialQty As Decimal = 0
                            For intCnt = 1 To Serials.Count
                                ' Serial entries are indexed from 0, hence intCnt - 1. For
                                ' example, two entries of 2 and 3 give 5; editing the quantity to
                                ' 7 shows the increase warning and then refreshes the serials.
                                intSerialQty = intSerialQty + Serials.Item(intCnt - 1).Quantity
                            Next
                            ' No warning is shown when nothing is assigned yet (sum 0), when the
                            ' sum already matches, or when the caller sets blnSerialLot.
                            If blnSerialLot = False And intSerialQty > 0 And CDec(flxTransfer.Item(Row, Col)) <> intSerialQty Then
                                If CDec(flxTransfer.Item(Row, Col)) > intSerialQty Then
                                    MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." + vbNewLine + vbNewLine + "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ElseIf CDec(flxTransfer.Item(Row, Col)) < intSerialQty Then
                                    MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." + vbNewLine + vbNewLine + "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                RefreshSerialNumbers(Row)
                            End If
                        Else
                            ' With no serial data stored on the row yet, serials are refreshed
                            ' straight away without any warning.
                            RefreshSerialNumbers(Row)
                        End If
                    End If
                End If

                'Process the Values
                If Col = 7 Then
                    ' Negative prices are flipped to positive; a zero price stays zero because 0 *
                    ' -1 is 0.
                    If CDec(flxTransfer.Item(Row, 7)) <= 0 Then
                        flxTransfer.Item(Row, 7) = CDec(flxTransfer.Item(Row, 7)) * -1
                    End If
                End If

                'Total value has changed Calc Price
                If Col = 8 Then
                    If CDec(flxTransfer.Item(Row, 8)) <= 0 Then
                        flxTransfer.Item(Row, 8) = CDec(flxTransfer.Item(Row, 8)) * -1
                    End If
                    Try
                        ' Editing the total works the price out backwards, for example 10 / 3 =
                        ' 3.3333. A failed division, such as one by a zero quantity, sets the
                        ' price to 0.
                        flxTransfer.Item(Row, 7) = Math.Round(CDec(flxTransfer.Item(Row, 8)) / CDec(flxTransfer.Item(Row, 2)), 4)
                    Catch ex As Exception
                        flxTransfer.Item(Row, 7) = 0D
                    End Try
                End If
                'Calculate Total value.
                If Col <> 8 Then
                    ' Every edit except a total edit recomputes the total to two places, for
                    ' example 3 × 2.0833 = 6.2499, which rounds to 6.25. A typed total is
                    ' therefore kept and the price is derived from it instead.
                    flxTransfer.Item(Row, 8) = Math.Round(CDec(flxTransfer.Item(Row, 2)) * CDec(flxTransfer.Item(Row, 7)), 2)
                End If

                'Get From Bin ID
                If Col = 3 Or Col = 4 Then
                    ' The typed text is kept so it can be handed to autosearch if the bin code is
                    ' not found.
                    Dim BinCode As String = flxTransfer.Item(Row, Col)
                    Try
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        Dim BinReq As String = ""
                        Dim BinLoc As String = cboFromLoc.Text
                        Dim ItemNum As String = flxTransfer.Item(Row, 0)

                        If Col = 4 Then
                            ' Column 3 is the From bin and is looked up at the From location;
                            ' column 4 is the To bin and is looked up at the To location.
                            BinLoc = cboToLoc.Text
                        End If

                        ' Looks up the bin by code among the bins linked to this part at the
                        ' chosen location, returning its id, maximum quantity and available
                        ' quantity.
                        Dim cmdToBinQuery As New SqlCommand("SELECT IBE.lngBinID," & _
                        "ILB.strBinCode," & vbTab & _
                        "ILB.strDescription," & vbTab & _
                        "IBE.strLocName," & vbTab & _
                        "IBE.strPartNumber, " & _
                        "decMaximumQty,decAvail, decOnHand, 0 As decIssueQty " & _
                        "FROM tblInvExtBin IBE INNER JOIN tblInvLocBin ILB ON " & _
                        "ILB.strLocName = IBE.strLocName AND " & _
                        "ILB.lngID = IBE.lngBinID " & _
                        "WHERE IBE.strLocName = @SQstrLocationName AND " & _
                        "IBE.strPartNumber = @SQstrPartNumber AND " & _
                        "ILB.strBinCode= @SQBinCOde " & _
                        "ORDER BY IBE.lngBinID, IBE.strLocName", cn)
                        cmdToBinQuery.Parameters.AddWithValue("@SQstrPartNumber", ItemNum)
                        cmdToBinQuery.Parameters.AddWithValue("@SQstrLocationName", BinLoc)
                        cmdToBinQuery.Parameters.AddWithValue("@SQBinCode", CStr(flxTransfer.Item(Row, Col)))

                        Using dr As SqlDataReader = cmdToBinQuery.ExecuteReader(CommandBehavior.SingleRow)
                            If dr.HasRows Then
                                dr.Read()
                                BinReq = dr(1)
                                ' The typed text is replaced with the stored bin code.
                                flxTransfer.Item(Row, Col) = BinReq
                                If Col = 3 Then
                                    ' From bin: column 12 gets the bin's available quantity and
                                    ' column 14 its id, and the transfer quantity may not exceed
                                    ' what is available.
                                    flxTransfer.Item(Row, 12) = CDec(dr(6))
                                    flxTransfer.Item(Row, 14) = CLng(dr(0))
                                    If Len(CStr(flxTransfer.Item(Row, 3))) > 0 Then
                                        If CDec(flxTransfer.Item(Row, 2)) > CDec(flxTransfer.Item(Row, 12)) Then
                                            ' The bin code and id stay written to the row. The
                                            ' exception is rethrown to the outer Catch, which
                                            ' shows it and moves the selection to the quantity
                                            ' cell.
                                            Throw New InvalidUserOperationException("From Bin does not have sufficient quantity to transfer")
                                        End If
                                    End If
                                ElseIf Col = 4 Then
                                    ' To bin: column 13 gets the bin's maximum quantity and column
                                    ' 15 its id. A maximum of 0 means no limit, otherwise, for
                                    ' example, a quantity of 12 against a maximum of 10 is
                                    ' refused.
                                    flxTransfer.Item(Row, 13) = CDec(dr(5))
                                    flxTransfer.Item(Row, 15) = CLng(dr(0))
                                    If Len(CStr(flxTransfer.Item(Row, 4))) > 0 Then
                                        If CDec(flxTransfer.Item(Row, 13)) <> 0 And CDec(flxTransfer.Item(Row, 2)) > CDec(flxTransfer.Item(Row, 13)) Then
                                            Throw New InvalidUserOperationException("Quantity must not be greater than To Bin Maximum Quantity")
                                        End If
                                    End If
                                End If
                                dr.Close()
                            Else
                                dr.Close()
                                Beep()
                                flxTransfer.Select(Row, Col, True)
                                strAutoSearch = BinCode
                                Dim e As New RowColEventArgs(Row, Col)
                                flxTransfer_CellButtonClick(Nothing, e)  'Call autosearch.
                                Exit Function
                            End If
                        End Using

                        ' Changing a bin drops any serials stored on the row and marks it
                        ' Unassigned, so serials must be chosen again for the new bin.
                        flxTransfer.Rows(Row).UserData = Nothing
                        flxTransfer.Item(Row, 9) = "Unassigned"

                        'Get Serials.
                        If flxTransfer.Item(Row, 11) Then
                            RefreshSerialNumbers(Row)
                        End If

                        ValidateGridAddNewIfNeeded()
                    Catch ex As Exception
                        Throw ex
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                End If

                If Col = 6 Then
                    ' The unit chosen from the combo in column 6 is copied as text into column 5,
                    ' where the item lookup stores the stock unit.
                    flxTransfer.Item(Row, 5) = CStr(flxTransfer.Item(Row, 6))
                End If
            Catch ex As Exception
                ' Every error from the branches above ends here, including the rethrown ones, and
                ' the selection is moved to the quantity cell.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxTransfer.Select(Row, 2, True)
            Finally
                ' Being in Finally, totals are recalculated even after the early Exit Function
                ' paths above.
                CalcTotals()
            End Try
        End If

    End Function 'FlxAfterEdit

End Class

End Namespace
