' Recalculates and validates rows of the flxAdjustment inventory count grid after a cell edit, and
' collects serial numbers already assigned in it. FlxAfterEdit handles three columns: column 6
' (quantity entry) recomputes the count, variance and values and then builds or checks the row's
' serial/lot collection; column 1 (item) reloads the row from the database; column 3 (bin)
' resolves the bin for the row's item. Each row's serial/lot entries live in its RowCol.UserData
' as a clSerialNumbers collection, which GetCreatedSerialNumbers reads across rows. All database
' work shares mSystemVariables.cn, which is opened on entry when needed and closed in the Finally
' block.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits Form

#Region "Variables"

#End Region

#Region "Routines"

    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        ' A form tagged "Closing" skips all processing, so the function returns its default value
        ' of False.
        If Tag = "Closing" Then Exit Function

        Try

            ' The shared connection may have been left open or closed by other code; the Finally
            ' block closes it again, so every call leaves it closed.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            If Col = 6 Then
                Dim decAdjQuantity As Decimal = 0.0D
                ' The entry is rounded to 4 decimal places before use; a non-numeric cell makes
                ' CDec throw, which sends control to the Catch block.
                flxAdjustment.Item(Row, 6) = Decimal.Round(CDec(flxAdjustment.Item(Row, 6)), 4)
                ' In actual mode column 6 is the counted quantity and column 7 the variance from
                ' on-hand (column 5): on-hand 10, count 7 gives (10 - 7) * -1 = -3. A negative
                ' count is reset to 0 unless blnNegInvMovingAvg is set.
                If optActual.Checked = True Then
                    If CDec(flxAdjustment.Item(Row, 6)) < 0 And Not blnNegInvMovingAvg Then flxAdjustment.Item(Row, 6) = 0
                    decAdjQuantity = CDec(flxAdjustment.Item(Row, 6))
                    flxAdjustment.Item(Row, 7) = Decimal.Round(((CDec(flxAdjustment.Item(Row, 5)) - CDec(flxAdjustment.Item(Row, 6))) * -1), 4)
                Else
                    ' In variance mode column 6 is the change and column 7 the resulting quantity:
                    ' on-hand 10, entry -3 gives 7. An entry that would make the result negative
                    ' is reset to 0 unless blnNegInvMovingAvg allows it, leaving column 7 equal to
                    ' on-hand.
                    If CDec(flxAdjustment.Item(Row, 5)) + CDec(flxAdjustment.Item(Row, 6)) < 0 And Not blnNegInvMovingAvg Then flxAdjustment.Item(Row, 6) = 0
                    decAdjQuantity = Decimal.Round((CDec(flxAdjustment.Item(Row, 5)) + CDec(flxAdjustment.Item(Row, 6))), 4)
                    flxAdjustment.Item(Row, 7) = Decimal.Round((CDec(flxAdjustment.Item(Row, 5)) + CDec(flxAdjustment.Item(Row, 6))), 4)
                End If
                ' Column 12 always ends up as resulting quantity times unit cost (column 11) and
                ' column 13 as variance times unit cost: with cost 2, the examples above give 14
                ' and -6 in both modes.
                If optActual.Checked = True Then
                    flxAdjustment.Item(Row, 12) = Convert.ToDecimal(flxAdjustment.Item(Row, 6)) * Convert.ToDecimal(flxAdjustment.Item(Row, 11))
                Else
                    flxAdjustment.Item(Row, 12) = Convert.ToDecimal(flxAdjustment.Item(Row, 7)) * Convert.ToDecimal(flxAdjustment.Item(Row, 11))
                End If
                If optActual.Checked = True Then
                    flxAdjustment.Item(Row, 13) = Convert.ToDecimal(flxAdjustment.Item(Row, 7)) * Convert.ToDecimal(flxAdjustment.Item(Row, 11))
                Else
                    flxAdjustment.Item(Row, 13) = Convert.ToDecimal(flxAdjustment.Item(Row, 6)) * Convert.ToDecimal(flxAdjustment.Item(Row, 11))
                End If
                ' Serial/lot work runs only for tracked items (column 9) whose resulting quantity
                ' is non-zero; that is column 6 in actual mode and column 7 in variance mode.
                If CBool(flxAdjustment.Item(Row, 9)) = True And ((optActual.Checked AndAlso CDec(flxAdjustment.Item(Row, 6)) <> 0) Or (optVariance.Checked AndAlso CDec(flxAdjustment.Item(Row, 7)) <> 0)) Then
                    Dim cmBinCheck As New SqlCommand
                    cmBinCheck.Connection = mSystemVariables.cn
                    ' Serial/lot type 1 (column 14) reads the lot table; every other type reads
                    ' the serial table.
                    If CInt(flxAdjustment.Item(Row, 14)) = 1 Then
                        cmBinCheck.CommandText = "SELECT ISNULL(SUM(decQty),0) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    Else
                        cmBinCheck.CommandText = "SELECT ISNULL(SUM(decQty),0) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    End If
                    cmBinCheck.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                    cmBinCheck.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(Row, 1)))
                    ' The bin ID in column 16 limits the total to this row's bin.
                    cmBinCheck.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(Row, 16)))

                    ' When the bin's stored total equals the resulting quantity, every
                    ' positive-quantity serial/lot entry in the bin is loaded and the row is
                    ' marked "Assigned" without asking the user.
                    If CDec(cmBinCheck.ExecuteScalar) = decAdjQuantity Then
                        oSerialNumbers = New clSerialNumbers

                        Dim cmSerialLot As New SqlCommand
                        cmSerialLot.Connection = mSystemVariables.cn
                        If CInt(flxAdjustment.Item(Row, 14)) = 1 Then
                            cmSerialLot.CommandText = "SELECT tblInvLotExt.strLotNumber, tblInvLotExt.decQty, tblInv.strBuyUnit, " & _
                            "tblInvLotExt.bitExpiryDate, tblInvLotExt.dteExpiryDate, ISNULL(tblInvSerialTypes.strInvSerialType, '') AS strInvSerialType " & _
                            "FROM tblInvLotExt " & _
                            "INNER JOIN tblInv ON tblInvLotExt.strPartNumber = tblInv.strPartNumber " & _
                            "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                            "WHERE tblInvLotExt.strLocName = @SQLocName AND tblInvLotExt.strPartNumber = @SQPartNumber AND tblInvLotExt.decQty > 0" & _
                            " AND tblInvLotExt.lngBinId = @SQlngBinId ORDER BY tblInvLotExt.strLotNumber"
                        Else
                            ' The serial query returns 0 and GETDATE() in the expiry columns so
                            ' both queries share one column layout and the reader loop below
                            ' handles either.
                            cmSerialLot.CommandText = "SELECT tblInvSerialExt.strSerialNumber, tblInvSerialExt.decQty, tblInv.strBuyUnit, " & _
                            "0 AS bitExpiryDate, GETDATE() AS dteExpiryDate, ISNULL(tblInvSerialTypes.strInvSerialType, '') AS strInvSerialType " & _
                            "FROM tblInvSerialExt " & _
                            "INNER JOIN tblInv ON tblInvSerialExt.strPartNumber = tblInv.strPartNumber " & _
                            "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                            "WHERE tblInvSerialExt.strLocName = @SQLocName AND tblInvSerialExt.strPartNumber = @SQPartNumber AND tblInvSerialExt.decQty > 0" & _
                            " AND tblInvSerialExt.lngBinId = @SQlngBinId ORDER BY tblInvSerialExt.strSerialNumber"
                        End If
                        cmSerialLot.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                        cmSerialLot.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(Row, 1)))
                        cmSerialLot.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(Row, 16)))
                        Using drSerialLot As SqlDataReader = cmSerialLot.ExecuteReader
                            Do While drSerialLot.Read
                                Dim oSerialNumber As New clSerialNumber
                                oSerialNumber.SerialNumber = CStr(drSerialLot.Item(0))
                                oSerialNumber.Quantity = CDec(drSerialLot.Item(1))
                                oSerialNumber.Unit = CStr(drSerialLot.Item(2))
                                oSerialNumber.ExpiryDateExists = CBool(drSerialLot.Item(3))
                                ' The expiry date is copied only when the expiry flag is set, so
                                ' serial entries never get one.
                                If CBool(drSerialLot.Item(3)) = True Then
                                    oSerialNumber.ExpiryDate = CDate(drSerialLot.Item(4))
                                End If
                                oSerialNumber.SerialLotType = CInt(flxAdjustment.Item(Row, 14))
                                oSerialNumber.BinID = CLng(flxAdjustment.Item(Row, 16))
                                oSerialNumber.InvSerialType = CStr(drSerialLot.Item("strInvSerialType"))
                                oSerialNumbers.Add(oSerialNumber)
                            Loop
                            drSerialLot.Close()
                        End Using

                        ' Storing the collection in the row's UserData is what the Else branch and
                        ' GetCreatedSerialNumbers read back later.
                        CType(flxAdjustment.Rows(Row), RowCol).UserData = oSerialNumbers
                        flxAdjustment.Item(Row, 8) = "Assigned"
                    Else
                        ' Totals differ, so any collection already on the row is checked against
                        ' the new quantity instead of being rebuilt from the bin.
                        Dim oSerialNumbers As clSerialNumbers
                        oSerialNumbers = CType(CType(flxAdjustment.Rows(Row), RowCol).UserData, clSerialNumbers)
                        If oSerialNumbers IsNot Nothing Then
                            Dim str As SqlCommand
                            str = New SqlCommand
                            str.Connection = mSystemVariables.cn
                            ' The item's current serial type is re-read and stamped on every
                            ' stored entry, replacing the value captured when the entries were
                            ' loaded.
                            str.CommandText = "SELECT Top 1 tblInv.strInvSerialType FROM tblInv Where strPartNumber=@SQPartNumber"
                            str.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(Row, 1)))
                            Dim strInvSerialTypeNew As String = CStr(str.ExecuteScalar)

                            Dim decSerialLotTotal As Decimal = 0.0D
                            For intCount As Integer = 1 To oSerialNumbers.Count
                                decSerialLotTotal = decSerialLotTotal + oSerialNumbers.Item(intCount - 1).Quantity
                                oSerialNumbers.Item(intCount - 1).InvSerialType = strInvSerialTypeNew
                            Next
                            'Check if modified serial numbers differ from the adjusted quantity
                            'blnSerialLot this will be true when validate serial is called from the grid
                            If blnSerialLot = False And decSerialLotTotal > 0 And decAdjQuantity <> decSerialLotTotal Then

                                If decAdjQuantity > decSerialLotTotal Then
                                    MessageBox.Show("Variance Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & _
                                        "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Variance Will Be Displayed.", _
                                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                ElseIf decAdjQuantity < decSerialLotTotal Then
                                    MessageBox.Show("Variance Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & _
                                    "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Variance Will Be Displayed.", _
                                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                                RefreshSerialNumbers(Row)
                            End If
                        Else
                            ' A tracked row with no stored collection goes straight to
                            ' RefreshSerialNumbers.
                            RefreshSerialNumbers(Row)
                        End If
                    End If

                End If

                ' The grid's total variance value is recomputed after every quantity edit,
                ' including ones that skip serial/lot work.
                CalcTotalVarianceValue()

            ElseIf Col = 1 Then

                ' The item number is captured before the row is cleared, because clearing content
                ' wipes column 1 as well.
                Dim strPartNumber As String = flxAdjustment.Item(Row, 1)

                flxAdjustment.Rows(Row).Clear(ClearFlags.Content)

                ' An emptied item cell leaves a blank row, so only the totals need refreshing.
                If Len(strPartNumber) = 0 Then
                    CalcTotalVarianceValue()
                    Exit Function
                End If

                ' After the clear, on-hand is set to 0 so later arithmetic on column 5 has a value
                ' even if the lookup fails.
                If IsNothing(flxAdjustment.Item(Row, 5)) Then
                    flxAdjustment.Item(Row, 5) = 0.0D
                Else
                    flxAdjustment.Item(Row, 5) = flxAdjustment.Item(Row, 5)
                End If

                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' Unit cost is value divided by on-hand, falling back to the last purchase unit
                ' price when either is zero; value 100 over 8 on hand gives 12.5. The tracking
                ' flag is 0 whenever the serial type has no method or none is linked. The inner
                ' join on bins means an item with no bin at this location returns no rows.
                Dim PartNumber As New SqlCommand("SELECT CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN INV.decLastPPUnit " & _
                  "ELSE IE.decValue / IE.decOnHand END AS 'UnitCost', " & _
                  "CASE WHEN ISNULL(tblInvSerialTypes.bitMethod,0) = 0 THEN ISNULL(tblInvSerialTypes.bitMethod,0) ELSE INV.bitInvSerialType END, INV.strDesc, LOC.strBinCode, EXT.lngBinID, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType, ISNULL(tblInvSerialTypes.bitDimensionExist,0), ISNULL(INV.strStockUnit, '') AS strStockUnit, ISNULL(IE.decOnHand, 0) AS decOnHand " & _
                  "FROM tblInvExt IE INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber " & _
                  "INNER JOIN tblInvExtBin EXT ON IE.strPartNumber = EXT.strPartNumber AND IE.strLocName = EXT.strLocName " & _
                  "INNER JOIN tblInvLocBin LOC ON EXT.lngBinID = LOC.lngID " & _
                  "LEFT JOIN tblInvSerialTypes ON INV.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                  "WHERE IE.strPartNumber = @SQstrPartNumber " & _
                  "AND IE.strLocName = @SQstrLocName", mSystemVariables.cn)

                PartNumber.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                ' This lookup uses the location's selected item, while the serial/lot queries
                ' above use the combo's text.
                PartNumber.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)

                Using drSPN As SqlDataReader = PartNumber.ExecuteReader
                    ' Only the first returned row is read, so for an item stocked in several bins
                    ' the first bin the query yields is used.
                    If drSPN.HasRows Then
                        drSPN.Read()
                        flxAdjustment.Item(Row, 1) = strPartNumber
                        flxAdjustment.Item(Row, 2) = CStr(drSPN.Item(2))
                        flxAdjustment.Item(Row, 9) = CBool(drSPN.Item(1))
                        ' Tracked items start as "Unassigned" until serial/lot entries are
                        ' attached.
                        If CBool(drSPN.Item(1)) = True Then flxAdjustment.Item(Row, 8) = "Unassigned"
                        flxAdjustment.Item(Row, 10) = 0.0D
                        flxAdjustment.Item(Row, 11) = CDec(drSPN.Item(0))
                        flxAdjustment.Item(Row, 14) = CInt(drSPN.Item(5))
                        flxAdjustment.Item(Row, 15) = CBool(drSPN.Item(6))
                        flxAdjustment.Item(Row, 3) = CStr(drSPN.Item(3))
                        flxAdjustment.Item(Row, 16) = CLng(drSPN.Item(4))
                        flxAdjustment.Item(Row, 4) = CStr(drSPN.Item("strStockUnit"))
                        ' On-hand here is the location total from tblInvExt, not a single bin's
                        ' quantity.
                        flxAdjustment.Item(Row, 5) = CDec(drSPN.Item("decOnHand"))
                        'Attempt to rectify problem of asterix not being displayed in row header when "Continue" button is clicked but item number and "BinCode" fields are empty
                        ValidateGridAddNewIfNeeded()
                    Else
                        ' An unknown item clears the cell, reselects it and reuses the cell button
                        ' handler for this row and column; the early exit still runs the Finally
                        ' block.
                        drSPN.Close()
                        Beep()
                        flxAdjustment.Item(Row, 1) = ""
                        flxAdjustment.Select(Row, 1, True)
                        flxAdjustment_CellButtonClick(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col))
                        Exit Function
                    End If
                    drSPN.Close()
                End Using

            ElseIf Col = 3 Then

                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If

                ' Unlike the item lookup, this query falls back to a unit cost of 0 and does not
                ' filter on serial type, and only columns 3, 16 and 5 are updated from it.
                Dim BinLocation As New SqlCommand("SELECT CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN 0 " & _
                    "ELSE IE.decValue / IE.decOnHand END AS 'UnitCost', INV.bitInvSerialType, INV.strDesc, LOC.strBinCode, EXT.lngBinID,EXT.decOnHand  " & _
                    "FROM tblInvExt IE INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber " & _
                    "INNER JOIN tblInvExtBin EXT ON IE.strPartNumber = EXT.strPartNumber AND IE.strLocName = EXT.strLocName " & _
                    "INNER JOIN tblInvLocBin LOC ON EXT.lngBinID = LOC.lngID " & _
                    "WHERE IE.strPartNumber = @SQstrPartNumber " & _
                    "AND IE.strLocName = @SQstrLocName " & _
                    "AND strBinCode = @SQstrBinCode", mSystemVariables.cn)

                ' Empty item or bin cells are sent as DBNull; an equality test against NULL
                ' matches no row, so an incomplete row takes the not-found path.
                If flxAdjustment.Item(Row, 1) = Nothing Then
                    BinLocation.Parameters.AddWithValue("@SQstrPartNumber", DBNull.Value)
                Else
                    BinLocation.Parameters.AddWithValue("@SQstrPartNumber", flxAdjustment.Item(Row, 1))
                End If
                BinLocation.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                If flxAdjustment.Item(Row, 3) = Nothing Then
                    BinLocation.Parameters.AddWithValue("@SQstrBinCode", DBNull.Value)
                Else
                    BinLocation.Parameters.AddWithValue("@SQstrBinCode", flxAdjustment.Item(Row, 3))
                End If

                Using drBL As SqlDataReader = BinLocation.ExecuteReader
                    If drBL.HasRows Then
                        drBL.Read()
                        flxAdjustment.Item(Row, 3) = CStr(drBL.Item(3))
                        flxAdjustment.Item(Row, 16) = CLng(drBL.Item(4))
                        ' Column 5 becomes the quantity in this bin only, replacing the location
                        ' total set by the item lookup; columns 7, 12 and 13 are not recomputed
                        ' here.
                        flxAdjustment.Item(Row, 5) = CDec(drBL.Item("decOnHand"))
                    Else
                        ' As with an unknown item, an unknown bin is cleared, reselected and
                        ' passed to the cell button handler.
                        drBL.Close()
                        Beep()
                        flxAdjustment.Item(Row, 3) = ""
                        flxAdjustment.Select(Row, 3, True)
                        flxAdjustment_CellButtonClick(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col))
                        Exit Function
                    End If
                    drBL.Close()
                End Using

            End If

        Catch ex As Exception

            ' Rows flagged in column 17 are removed on any error, and a blank entry row is
            ' restored; other rows show the error, lose their content and get column 2 selected.
            If CBool(flxAdjustment.Item(Row, 17)) Then
                flxAdjustment.Rows.Remove(Row)
                ValidateGridAddNewIfNeeded()
            Else
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                flxAdjustment.Rows(Row).Clear(ClearFlags.Content)
                flxAdjustment.Select(Row, 2, True)
            End If

        Finally

            ' Errors while closing are swallowed so they cannot hide the outcome of the edit.
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Collects the SerialNumber of every entry stored on any grid row holding the same item with
    ''' column 9 set, including the given row; duplicates are kept and the list is empty when no row
    ''' has entries.
    ''' </summary>
    Private Function GetCreatedSerialNumbers(ByVal Row As Integer) As List(Of String)

        'Return the serial number of already created items

        Dim lstSerialNumbers As New List(Of String)

        Dim ItemNumber As String = CStr(flxAdjustment.Item(Row, 1))

        ' Row 0 is skipped as the header row.
        For LoopRow As Integer = 1 To flxAdjustment.Rows.Count - 1

            ' Item must be the same, must have a serial number and must have a serial set
            If ItemNumber = flxAdjustment.Item(LoopRow, 1) AndAlso flxAdjustment.Item(LoopRow, 9) = True AndAlso _
                Not IsNothing(CType(flxAdjustment.Rows(LoopRow), RowCol).UserData) Then

                Dim oSerialNumbers As clSerialNumbers = CType(CType(flxAdjustment.Rows(LoopRow), RowCol).UserData, clSerialNumbers)

                For i As Integer = 0 To oSerialNumbers.Count - 1

                    lstSerialNumbers.Add(oSerialNumbers.Item(i).SerialNumber)

                Next

            End If


        Next


        Return lstSerialNumbers
    End Function

#End Region


End Class
End Namespace
