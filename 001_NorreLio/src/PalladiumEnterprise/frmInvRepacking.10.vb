' Handles committed edits in the repackaged-items grid of the repacking form. A part entry is
' looked up in the database and fills the row's description, unit weight, serial/lot flags,
' location and cost. Quantity, total weight, unit cost and extended price are then kept in step
' with each other. The form connection `cn`, each row's `UserData` (its serial numbers) and
' `listInvBinExtRIRowId` are shared with the form's other routines, and `CalcWeight`,
' `getAllBinItems` and `CheckQuantityAvailable` are called as needed. `GetCreatedSerialNumbers`
' gathers the serial numbers already assigned to rows holding the same part.
Imports System.Math
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region " Flex Grid Routines "

#Region " AfterEdit "
    ''' <summary>
    ''' Runs the follow-up work for the cell at Row/Col. Columns used: 1 part, 2 description, 3
    ''' location, 4 quantity, 6 unit weight, 7 total weight, 8 cost, 9 extended price, 10 serial/lot
    ''' text, 11 serial flag, 14 dimensions flag, 15 row id. blnCancelAssign skips the serial
    ''' refresh after a quantity edit, blnSerialLot suppresses the serial quantity warnings, and
    ''' blnRecalcWeight applies the form's weight and cost variances.
    ''' </summary>
    Friend Function FlxAfterEditRepackagedItems(ByVal Col As Integer, ByVal Row As Integer,
                               Optional ByVal blnCancelAssign As Boolean = False,
                               Optional ByVal blnSerialLot As Boolean = False,
                               Optional ByVal blnRecalcWeight As Boolean = False) As Boolean

        ' Cleared on every call, so the search text is only set when the part lookup below fails.
        strAutoSearch = ""

        ' While the form is closing, no lookups, recalculation or dialogs take place.
        If Not Me.Tag = "Closing" Then

            Try

                If Col = 1 Then ' Part Number

                    ' The typed text is captured first because the next line wipes the whole row,
                    ' column 1 included.
                    Dim strOldPart As String = flxRepackagedItems(Row, 1)
                    flxRepackagedItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    intRIRowId = Row
                    ' Column 15 keeps the row number, which is later passed to getAllBinItems as
                    ' the row key.
                    flxRepackagedItems(Row, 15) = intRIRowId
                    ' An emptied part cell leaves the row blank. The outer Finally still runs on
                    ' this exit.
                    If Len(strOldPart) = 0 Then CalcWeight() : Exit Function
                    Try
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        Dim decVolume As Decimal = 0
                        Dim strPartNumber As String = ""
                        ' Matches the entry against the part number or either barcode, and only
                        ' for active items of type 1. ISNULL turns a missing serial type into
                        ' false for the last two columns.
                        With New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, tblInv.decMass, ISNULL(tblInvSerialTypes.bitDimensionExist,0), ISNULL(tblInvSerialTypes.bitMethod,0) " _
                                             & "FROM tblInv " _
                                             & "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                                             & "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " _
                                             & "AND tblInv.intType = 1 AND tblInv.bitInactive = 0", cn)
                            .Parameters.AddWithValue("@SQPart", strOldPart)
                            .Parameters.AddWithValue("@SQBarCode", strOldPart)
                            ' With SingleRow, only the first match is used when an entry fits more
                            ' than one item.
                            Using sdr1 As SqlDataReader = .ExecuteReader(CommandBehavior.SingleRow)
                                If sdr1.HasRows Then
                                    sdr1.Read()
                                    strPartNumber = sdr1.Item(0)
                                    ' The found part number replaces whatever was typed, so a
                                    ' scanned barcode becomes the part number.
                                    flxRepackagedItems(Row, 1) = strPartNumber
                                    flxRepackagedItems(Row, 4) = 1D
                                    flxRepackagedItems(Row, 17) = 1D
                                    flxRepackagedItems(Row, 2) = CStr(sdr1.Item(1)) 'Description
                                    flxRepackagedItems(Row, 6) = sdr1.Item(5) 'UltraWeight
                                    ' The row is marked serial/lot only when the item has a serial
                                    ' type and that type's method flag is set. It then shows
                                    ' "Unassigned" until numbers are given.
                                    If CType(sdr1.Item(4), Boolean) And CType(sdr1.Item(7), Boolean) Then
                                        flxRepackagedItems(Row, 10) = "Unassigned" 'Serial/Lot Nos
                                        flxRepackagedItems(Row, 11) = CType(sdr1.Item(4), Boolean)
                                    Else
                                        flxRepackagedItems(Row, 11) = False
                                    End If
                                    flxRepackagedItems(Row, 14) = CType(sdr1.Item(6), Boolean) 'Dimensions
                                    ' Fallback cost is last purchase price divided by
                                    ' buy-to-stock, e.g. 12.00 / 4 = 3.0000. A zero divisor raises
                                    ' an exception that ends in the outer handler, which clears
                                    ' the row.
                                    decVolume = Round(CDec(sdr1.Item(2)) / CDec(sdr1.Item(3)), 4)
                                    sdr1.Close()
                                    flxRepackagedItems(Row, 3) = FetchInvLocation(strPartNumber) ' Location
                                    ' Column 18 keeps a copy of the location found at lookup.
                                    flxRepackagedItems(Row, 18) = flxRepackagedItems(Row, 3)
                                Else
                                    sdr1.Close()
                                    Beep()
                                    flxRepackagedItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                                    flxRepackagedItems.Select(Row, 1, True)
                                    Dim e As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                                    strAutoSearch = strOldPart
                                    flxRepackagedItems_CellButtonClick(Nothing, e)
                                    Exit Function
                                End If
                            End Using
                        End With
                        ' Drops any serial numbers that belonged to the part previously in this
                        ' row.
                        flxRepackagedItems.Rows(Row).UserData = Nothing
                        With New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                            .Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                            .Parameters.AddWithValue("@SQLoc", CType(flxRepackagedItems(Row, 3), String)).SqlDbType = SqlDbType.NVarChar
                            Using sdr2 As SqlDataReader = .ExecuteReader(CommandBehavior.SingleRow)
                                sdr2.Read()
                                ' Cost
                                Dim decOnHand As Decimal = sdr2.Item(1)
                                ' With nothing on hand at the location, the fallback cost is used.
                                ' Otherwise the cost is stock value over on-hand, e.g. 150 / 60 =
                                ' 2.5000.
                                If decOnHand <= 0 Then
                                    flxRepackagedItems(Row, 8) = decVolume ''No Binqty in location
                                Else
                                    flxRepackagedItems(Row, 8) = Round(CDec(sdr2.Item(0)) / decOnHand, 4) ' Cost
                                End If
                                sdr2.Close()
                            End Using
                        End With
                        ' The quantity was just set to 1, so the extended price equals the cost.
                        flxRepackagedItems(Row, 9) = flxRepackagedItems(Row, 8) ' Extended Price
                        If chkUnitCost.Checked Then
                            UnitCostChange()
                        End If
                        'update the repackaged items grid with the screen weight variance
                        'using the weight entered in Quantitiy Requested each line
                        If blnRecalcWeight Then
                            CalcWeight()
                            ' The weight variance is added to the total weight and the quantity is
                            ' derived back. For example, unit 2.5 and total 10 plus 0.5 gives 10.5
                            ' / 2.5 = 4.2.
                            If nudWeightVariance.Value > 0 And CDec(flxRepackagedItems(Row, 6)) > 0 Then
                                flxRepackagedItems(Row, 7) = flxRepackagedItems(Row, 7) + nudWeightVariance.Value
                                flxRepackagedItems(Row, 4) = Round(CDec(flxRepackagedItems(Row, 7)) / CDec(flxRepackagedItems(Row, 6)), 4)
                            End If
                            If nudCostVariance.Value > 0 Then
                                ' The cost variance is added to the extended price, and the unit
                                ' cost becomes extended price over quantity, rounded to 2 places.
                                flxRepackagedItems(Row, 9) = flxRepackagedItems(Row, 9) + nudCostVariance.Value
                                flxRepackagedItems(Row, 8) = Round(CDec(flxRepackagedItems(Row, 9)) / CDec(flxRepackagedItems(Row, 4)), 2)
                            End If
                        End If
                        'BIN SELECTION
                        getAllBinItems(CType(flxRepackagedItems(Row, 1), String), CType(flxRepackagedItems(Row, 3), String), CType(flxRepackagedItems(Row, 15), Integer), False)
                        ' Keeps only the bin entries whose row id is this row.
                        listInvBinExtRIRowId.RemoveAll(Function(item) item.intRowId <> Row)
                        'QUANTITIES IN ASSOCIATED BIN LOCATIONS CHECK: ListInvBinExt
                        CheckQuantityAvailable(Row, GridType.RepackagingItem)
                        'allow for part change on record with Serial or Lot.
                        'Refresh SerialsListRepackagedItem
                        If CBool(flxRepackagedItems(Row, 11)) Then
                            RefreshSerialNumbersRepackagedItems(Row)
                        End If
                    Catch ex As Exception
                        ' The inner Finally closes the connection before the exception reaches the
                        ' outer handler.
                        Throw ex
                    Finally
                        ' Errors while closing are swallowed so they cannot replace the exception
                        ' being handled.
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch

                        End Try
                    End Try
                End If

                If Col = 4 Then ' Quantity Required

                    ' A zero quantity becomes 1 and a negative one is made positive, in that
                    ' order.
                    If CDec(flxRepackagedItems(Row, 4)) = 0 Then
                        flxRepackagedItems(Row, 4) = 1D
                    End If
                    If CDec(flxRepackagedItems(Row, 4)) < 0 Then flxRepackagedItems(Row, 4) = CDec(flxRepackagedItems(Row, 4)) * -1
                    If chkUnitCost.Checked Then
                        UnitCostChange()
                    End If
                    If blnRecalcWeight Then
                        CalcWeight()
                        If nudWeightVariance.Value > 0 And CDec(flxRepackagedItems(Row, 6)) > 0 Then
                            flxRepackagedItems(Row, 7) += nudWeightVariance.Value 'Weight Ordered
                            flxRepackagedItems(Row, 4) = Round(CDec(flxRepackagedItems(Row, 7)) / CDec(flxRepackagedItems(Row, 6)), 4)
                        Else
                            ' Without a usable weight variance, the quantity is only rounded to 4
                            ' places.
                            flxRepackagedItems(Row, 4) = Round(CDec(flxRepackagedItems(Row, 4)), 4)
                        End If
                        If nudCostVariance.Value > 0 Then
                            flxRepackagedItems(Row, 9) += nudCostVariance.Value
                            flxRepackagedItems(Row, 8) = Round(CDec(flxRepackagedItems(Row, 9)) / CDec(flxRepackagedItems(Row, 4)), 2)
                        End If
                    Else
                        flxRepackagedItems(Row, 4) = Round(CDec(flxRepackagedItems(Row, 4)), 4)
                    End If
                    CheckQuantityAvailable(Row, GridType.RepackagingItem)
                    'Allow for quantity change for record with Serial or Lot: Refesh SerialsListRepackagedItem
                    If Not blnCancelAssign And CBool(flxRepackagedItems(Row, 11)) Then 'Serial Lot Assigned
                        ' The quantities of the row's assigned serial/lot numbers are summed and
                        ' compared with the new quantity.
                        Dim CurrentSerials As clSerialNumbers = CType(flxRepackagedItems.Rows(Row).UserData, clSerialNumbers)
                        If CurrentSerials IsNot Nothing Then
                            Dim dblTotSNQty As Decimal = 0
                            For SNR As Integer = 1 To CurrentSerials.Count
                                dblTotSNQty += CurrentSerials(SNR - 1).Quantity
                            Next
                            ' A warning is shown only when numbers exist and their total differs,
                            ' then the serial list is refreshed. If the totals match, nothing is
                            ' refreshed.
                            If Not blnSerialLot And dblTotSNQty > 0 And CDec(flxRepackagedItems(Row, Col)) <> dblTotSNQty Then
                                If CDec(flxRepackagedItems(Row, Col)) > dblTotSNQty Then
                                    MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & _
                                                    "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ElseIf CDec(flxRepackagedItems(Row, Col)) < dblTotSNQty Then
                                    MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & _
                                                    "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                RefreshSerialNumbersRepackagedItems(Row)
                            End If
                        Else
                            ' With no serial data stored on the row yet, the list is always
                            ' refreshed.
                            RefreshSerialNumbersRepackagedItems(Row)
                        End If
                    End If
                End If

                If Col = 6 Then ' Weight
                    If CDec(flxRepackagedItems(Row, 6)) < 0 Then flxRepackagedItems(Row, 6) = CDec(flxRepackagedItems(Row, 6)) * -1
                End If

                If Col = 7 Then ' Weight Total
                    If CDec(flxRepackagedItems(Row, 7)) < 0 Then flxRepackagedItems(Row, 7) = CDec(flxRepackagedItems(Row, 7)) * -1
                    Try
                        ' Quantity is derived from total weight, e.g. 10 / 2.5 = 4. A zero unit
                        ' weight throws, and the catch resets quantity, unit weight and total
                        ' weight to 0.
                        flxRepackagedItems(Row, 4) = Round(CDec(flxRepackagedItems(Row, 7)) / CDec(flxRepackagedItems(Row, 6)), 4)
                    Catch ex As Exception
                        flxRepackagedItems(Row, 4) = 0D : flxRepackagedItems(Row, 6) = 0D : flxRepackagedItems(Row, 7) = 0D
                    End Try
                End If
                ' For any edit except the total itself, total weight is rebuilt as quantity × unit
                ' weight to 2 places, e.g. 4 × 2.5 = 10.00.
                If Col <> 7 Then flxRepackagedItems(Row, 7) = Round(CDec(flxRepackagedItems(Row, 4)) * CDec(flxRepackagedItems(Row, 6)), 2) ' Total Weight

                If Col = 8 Then ' Cost
                    If CDec(flxRepackagedItems(Row, 8)) < 0 Then flxRepackagedItems(Row, 8) = CDec(flxRepackagedItems(Row, 8)) * -1
                    ' Extended price = cost × quantity, rounded to 2 places.
                    flxRepackagedItems(Row, 9) = Round(flxRepackagedItems(Row, 8) * flxRepackagedItems(Row, 4), 2)
                End If

                If Col = 9 Then ' Extended Price
                    If CDec(flxRepackagedItems(Row, 9)) < 0 Then flxRepackagedItems(Row, 9) = CDec(flxRepackagedItems(Row, 9)) * -1
                    ' The unit cost is derived unrounded from the extended price. A zero quantity
                    ' throws into the outer handler.
                    flxRepackagedItems(Row, 8) = flxRepackagedItems(Row, 9) / flxRepackagedItems(Row, 4)
                End If
                ' Every edit other than the extended price rebuilds it from cost and quantity, so
                ' quantity edits also update the price.
                If Col <> 9 Then flxRepackagedItems(Row, 9) = Round(flxRepackagedItems(Row, 8) * flxRepackagedItems(Row, 4), 2) ' Extended Price

                If Col = 3 Then ' Location
                    ' A new location reloads that location's bins and rechecks availability.
                    getAllBinItems(CType(flxRepackagedItems(Row, 1), String), CType(flxRepackagedItems(Row, 3), String), CType(flxRepackagedItems(Row, 15), Integer), False)
                    CheckQuantityAvailable(Row, GridType.RepackagingItem)
                End If

            Catch ex As Exception
                ' Any failure shows the error, clears the row's content and moves the selection to
                ' its quantity cell.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxRepackagedItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxRepackagedItems.Select(Row, 4, True)
            Finally
                ' Runs after every edit, including failed ones and early exits, to keep a blank
                ' entry row and the form's weight totals current.
                ValidateGridAddNewIfNeeded()
                CalcWeight()
            End Try
        End If

    End Function

#End Region

#End Region

#Region " Create Serial Lot "
    ''' <summary>
    ''' Collects the serial numbers stored on every grid row, this one included, whose part matches
    ''' Row's part and whose serial flag is set. Row 0 is skipped. Rows without stored serial data
    ''' add nothing, and repeated numbers are kept as they are.
    ''' </summary>
    Private Function GetCreatedSerialNumbers(ByVal Row As Integer) As List(Of String)
        Dim retColSerialNumbersCdt As List(Of String) = New List(Of String)
        Dim strPartNumber As String = flxRepackagedItems(Row, 1)
        For Candidates As Integer = 1 To flxRepackagedItems.Rows.Count - 1
            If strPartNumber = flxRepackagedItems(Candidates, 1) Then
                If flxRepackagedItems(Candidates, 11) = True Then 'Serial Lot has been assigned
                    If Not IsNothing(flxRepackagedItems.Rows(Candidates).UserData) Then
                        Dim CurrentSerials As clSerialNumbers = CType(flxRepackagedItems.Rows(Candidates).UserData, clSerialNumbers)
                        For SNR As Integer = 0 To CurrentSerials.Count - 1
                            retColSerialNumbersCdt.Add(CurrentSerials(SNR).SerialNumber)
                        Next
                    End If
                End If
            End If
        Next
        Return retColSerialNumbersCdt
    End Function
#End Region

End Class
End Namespace
