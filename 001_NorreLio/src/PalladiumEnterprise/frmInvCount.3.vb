Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCount
    Inherits System.Windows.Forms.Form

    'Global class declarations
    Private oSerialNumbers As clSerialNumbers
    ''' <summary>
    ''' When False, entered counts that would leave stock negative are forced to 0.
    ''' </summary>
    Private blnNegInvMovingAvg As Boolean

    ''' <summary>
    ''' Handles an edit by column: 4 is the quantity, 0 is the part number and 2 is the bin code. It
    ''' does nothing while the form is closing.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnSerialLot As Boolean = False) As Boolean
        'Exit procedure if form is closing
        'Function added to address issue when the enter key is used twice to exit the part number column, clicked too quickly in succession
        If Me.Tag = "Closing" Then Exit Function
        Try
            'Reopen CN connection if necessary
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Code to validate quantities based on if actual and or variance entered
            If Col = 4 Then
                'Declare blnCheckSerialQuantity variable and set default value
                Dim blnCheckSerialQuantity As Decimal = 0
                'Calculate whether actual or variance amount entered and update variance or actual qty respectively
                flxAdjustment(Row, 4) = Math.Round(CDec(flxAdjustment(Row, 4)), 4)

                ' In actual mode column 4 is the counted qty and column 5 becomes the variance.
                ' For example, on hand 10 and counted 7 gives (10 - 7) * -1 = -3.
                If optActual.Checked Then
                    If CDec(flxAdjustment(Row, 4)) < 0 And Not blnNegInvMovingAvg Then
                        flxAdjustment(Row, 4) = 0
                    End If
                    ' Counted quantity, compared against the serial / lot quantities below.
                    blnCheckSerialQuantity = CDec(flxAdjustment(Row, 4))
                    flxAdjustment(Row, 5) = Math.Round(((CDec(flxAdjustment(Row, 3)) - CDec(flxAdjustment(Row, 4))) * -1), 4)
                Else
                    ' In variance mode column 4 is the variance. A variance that would take stock
                    ' below zero is reset to 0 unless negative moving-average inventory is
                    ' allowed. For example, on hand 5 with variance -8 becomes variance 0.
                    If (CDec(flxAdjustment(Row, 3)) + CDec(flxAdjustment(Row, 4))) < 0 And Not blnNegInvMovingAvg Then
                        flxAdjustment(Row, 4) = 0
                    End If
                    ' Despite its name this is a Decimal. In both modes it ends up holding the
                    ' counted quantity, for example 10 + (-3) = 7.
                    blnCheckSerialQuantity = Math.Round(CDec(flxAdjustment(Row, 3)) + CDec(flxAdjustment(Row, 4)), 4)
                    flxAdjustment(Row, 5) = Math.Round(CDec(flxAdjustment(Row, 3)) + CDec(flxAdjustment(Row, 4)), 4)
                End If

                'Set row total value.
                If optActual.Checked Then
                    ' Column 10 is counted qty times unit cost (column 9). The counted qty sits in
                    ' column 4 or column 5 depending on the mode.
                    flxAdjustment(Row, 10) = Convert.ToDecimal(flxAdjustment(Row, 4)) * Convert.ToDecimal(flxAdjustment(Row, 9))
                Else
                    flxAdjustment(Row, 10) = Convert.ToDecimal(flxAdjustment(Row, 5)) * Convert.ToDecimal(flxAdjustment(Row, 9))
                End If

                'Set variance value.
                If optActual.Checked Then
                    ' Column 11 is variance qty times unit cost, taken from whichever column holds
                    ' the variance in this mode.
                    flxAdjustment(Row, 11) = Convert.ToDecimal(flxAdjustment(Row, 5)) * Convert.ToDecimal(flxAdjustment(Row, 9))
                Else
                    flxAdjustment(Row, 11) = Convert.ToDecimal(flxAdjustment(Row, 4)) * Convert.ToDecimal(flxAdjustment(Row, 9))
                End If

                'Check whether part is serial / lot tracked
                If CBool(flxAdjustment(Row, 7)) And CDec(flxAdjustment(Row, 4)) <> 0 Then
                    'Open Sql command object
                    Dim sqlChkCmd As New SqlClient.SqlCommand
                    sqlChkCmd.Connection = cn

                    'Build SQL string to extract all Serial / Lot number quantities for specific part, location and bin id
                    '----------------------------------------------------------------------------------------------------
                    If CInt(flxAdjustment(Row, 12)) = 1 Then
                        ' Column 12 = 1 selects lot tracking. Any other value uses the serial
                        ' table.
                        sqlChkCmd.CommandText = "SELECT ISNULL(SUM(decQty),0) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    Else
                        sqlChkCmd.CommandText = "SELECT ISNULL(SUM(decQty),0) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    End If

                    'Add sql parameters
                    sqlChkCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                    sqlChkCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(Row, 0)))
                    sqlChkCmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14))) 'Column 14 in Grid is the BinId

                    'If the stored Serial / Lot quantity matches the checked quantity, extract serial / lot listing from sql database directly
                    If CDec(sqlChkCmd.ExecuteScalar) = blnCheckSerialQuantity Then
                        'Create a new serial / lot numbers object
                        oSerialNumbers = New clSerialNumbers

                        'Declare reader object and write sql
                        Dim sqlSerialsCmd As New SqlClient.SqlCommand
                        ' The database holds exactly the counted quantity for this part, location
                        ' and bin, so its serial / lot list is loaded and the row is marked
                        ' assigned.
                        sqlSerialsCmd.Connection = cn
                        'Build SQL string to extract all Serial / Lot number and details
                        If CInt(flxAdjustment(Row, 12)) = 1 Then
                            sqlSerialsCmd.CommandText = "SELECT tblInvLotExt.strLotNumber, tblInvLotExt.decQty, tblInv.strBuyUnit, tblInvLotExt.bitExpiryDate, tblInvLotExt.dteExpiryDate " &
                                                        "FROM tblInvLotExt INNER JOIN tblInv ON tblInvLotExt.strPartNumber = tblInv.strPartNumber " &
                                                        "WHERE tblInvLotExt.strLocName = @SQLocName AND tblInvLotExt.strPartNumber = @SQPartNumber AND tblInvLotExt.decQty > 0 AND tblInvLotExt.lngBinId = @SQlngBinId " &
                                                        "ORDER BY tblInvLotExt.strLotNumber"
                        Else
                            ' Serial rows have no expiry, so a constant 0 and GETDATE() keep the
                            ' column layout identical to the lot query. The reader loop reads both
                            ' by ordinal.
                            sqlSerialsCmd.CommandText = "SELECT tblInvSerialExt.strSerialNumber, tblInvSerialExt.decQty, tblInv.strBuyUnit, 0 AS bitExpiryDate, GETDATE() AS dteExpiryDate " &
                                                        "FROM tblInvSerialExt INNER JOIN tblInv ON tblInvSerialExt.strPartNumber = tblInv.strPartNumber " &
                                                        "WHERE tblInvSerialExt.strLocName = @SQLocName AND tblInvSerialExt.strPartNumber = @SQPartNumber AND tblInvSerialExt.decQty > 0 AND tblInvSerialExt.lngBinId = @SQlngBinId " &
                                                        "ORDER BY tblInvSerialExt.strSerialNumber"
                        End If
                        'Add sql parameters
                        sqlSerialsCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                        sqlSerialsCmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(Row, 0)))
                        sqlSerialsCmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14))) 'Column 14 in Grid is the BinId

                        'Execute sqlSerialsCmd reader command
                        Using sdrSerials As SqlDataReader = sqlSerialsCmd.ExecuteReader
                            ' Columns are read by position: number, quantity, unit, expiry flag,
                            ' expiry date. Both SELECTs must keep this order.
                            While sdrSerials.Read
                                'Declare and set new serial number object
                                Dim addSerialNumber As New clSerialNumber
                                'Get values from sqldatareader
                                addSerialNumber.SerialNumber = CStr(sdrSerials(0))
                                addSerialNumber.Quantity = CDec(sdrSerials(1))
                                addSerialNumber.Unit = CStr(sdrSerials(2))
                                addSerialNumber.ExpiryDateExists = CBool(sdrSerials(3))
                                ' The expiry date is set only when the flag is true, so the
                                ' GETDATE() placeholder on serial rows is never stored.
                                If CBool(sdrSerials(3)) Then addSerialNumber.ExpiryDate = CDate(sdrSerials(4))
                                'Set the serial / Lot type
                                addSerialNumber.SerialLotType = CInt(flxAdjustment(Row, 12))
                                'Add serial number to collection
                                oSerialNumbers.Add(addSerialNumber)
                            End While
                            sdrSerials.Close()
                        End Using

                        'Add the serial numbers class to the userdata property of the grid row
                        DirectCast(flxAdjustment.Rows(Row), C1.Win.C1FlexGrid.Row).UserData = oSerialNumbers

                        'Flag part assigned
                        flxAdjustment(Row, 6) = "Assigned"
                    Else
                        'Use serial / lot details stored in grid row userdata property object
                        Dim oCurSerialNumbers As clSerialNumbers = DirectCast(DirectCast(flxAdjustment.Rows(Row), C1.Win.C1FlexGrid.Row).UserData, clSerialNumbers)
                        'If the user data for the actual qty cell has been assigned from the count sheet, then need to validate it's quantity
                        '-------------------------------------------------------------------------------------------------------------------
                        If Not oCurSerialNumbers Is Nothing Then
                            'Declare storedQuantity variable
                            Dim storedQuantity As Decimal = 0    'Qty of items assigned in serial/lot numbers grid
                            'Calculate the quantity of items assigned in serial / lot number grid
                            For j As Integer = 1 To oCurSerialNumbers.Count
                                ' Item is zero-based, hence j - 1.
                                storedQuantity = storedQuantity + oCurSerialNumbers.Item(j - 1).Quantity
                            Next
                            ' Nothing is shown or reloaded when blnSerialLot is set, when nothing
                            ' is assigned yet, or when the quantities already agree.
                            If Not blnSerialLot And storedQuantity > 0 And blnCheckSerialQuantity <> storedQuantity Then
                                'Check what message to display to user if there are discrepencies
                                If blnCheckSerialQuantity > storedQuantity Then
                                    MessageBox.Show("Variance Has Increased. New Serial / Lot Numbers Need To Be Included." & ControlChars.NewLine & ControlChars.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Variance Will Be Displayed.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ElseIf blnCheckSerialQuantity < storedQuantity Then
                                    MessageBox.Show("Variance Has Decreased. Removal Of Serial / Lot Numbers Required." & ControlChars.NewLine & ControlChars.NewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Variance Will Be Displayed.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                                'Run Subroutine to reload serial / lot parts
                                RefreshSerialNumbers(Row)
                            End If
                        Else
                            'Run Subroutine to reload serial / lot parts
                            RefreshSerialNumbers(Row)
                        End If
                    End If
                End If
                'Run Subroutine to update variance value
                CalcTotalVarianceValue()
            Else
                'Check whether row is locking (Column 0 has been edited)
                If Col = 0 Then
                    'Check if actual qty value null and reset to 0
                    If IsNothing(flxAdjustment(Row, 3)) Then
                        ' An empty on-hand cell would make the later CDec on column 3 fail.
                        flxAdjustment(Row, 3) = 0D
                    Else
                        flxAdjustment(Row, 3) = flxAdjustment(Row, 3)
                    End If
                    'CHECK IF VALID PART NUMBER ENTERED IF USING ITEM LOOKUP WITHIN GRID
                    'Reopen CN connection if necessary
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Unit cost is value / on hand, for example 150 / 30 = 5. It falls back to the
                    ' last purchase price per unit when either figure is 0, which also avoids
                    ' dividing by zero. The serial / lot flag is 0 when the part has no serial
                    ' type or that type's method is 0.
                    Dim sqlGetDetails As New SqlCommand("SELECT CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN INV.decLastPPUnit " &
                                                        "ELSE IE.decValue / IE.decOnHand END AS 'UnitCost', " &
                                                        "CASE WHEN ISNULL(tblInvSerialTypes.bitMethod,0) = 0 THEN ISNULL(tblInvSerialTypes.bitMethod,0) ELSE INV.bitInvSerialType END, INV.strDesc, LOC.strBinCode, EXT.lngBinID, " &
                                                        "ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType, ISNULL(tblInvSerialTypes.bitDimensionExist,0) " &
                                                        "FROM tblInvExt IE " &
                                                        "INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber " &
                                                        "INNER JOIN tblInvExtBin EXT ON IE.strPartNumber = EXT.strPartNumber AND IE.strLocName = EXT.strLocName " &
                                                        "INNER JOIN tblInvLocBin LOC ON EXT.lngBinID = LOC.lngID " &
                                                        "LEFT JOIN tblInvSerialTypes ON INV.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                        "WHERE IE.strPartNumber = @SQstrPartNumber AND IE.strLocName = @SQstrLocName", cn)
                    sqlGetDetails.Parameters.AddWithValue("@SQstrPartNumber", flxAdjustment(Row, 0))
                    sqlGetDetails.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                    Using sdrGetDetails As SqlDataReader = sqlGetDetails.ExecuteReader
                        If sdrGetDetails.HasRows Then
                            ' A part with several bins at this location returns several rows. Only
                            ' the first row read is used.
                            sdrGetDetails.Read()
                            flxAdjustment(Row, 1) = CStr(sdrGetDetails(2))                  'Description
                            flxAdjustment(Row, 7) = CBool(sdrGetDetails(1))                 'Serial / Lot Part
                            If CBool(sdrGetDetails(1)) Then
                                flxAdjustment(Row, 6) = "Unassigned"                        'Serial / Lot Status
                            End If
                            ' Column 8 is reset to 0 whenever a part is (re)entered.
                            flxAdjustment(Row, 8) = 0D                                      'Variance Qty
                            flxAdjustment(Row, 9) = CDec(sdrGetDetails(0))                  'Unit Cost
                            flxAdjustment(Row, 12) = CInt(sdrGetDetails(5))                 'Serial Lot Type
                            flxAdjustment(Row, 13) = CBool(sdrGetDetails(6))                'Dimension Exist
                            flxAdjustment(Row, 2) = CStr(sdrGetDetails(3))                  'Bin Code
                            flxAdjustment(Row, 14) = CLng(sdrGetDetails(4))                 'Bin Id
                            'If new row then add a new row to datasource
                            ValidateGridAddNewIfNeeded()
                        Else
                            ' The part is not stocked at this location. The cell is cleared and
                            ' the lookup opens for the same cell.
                            sdrGetDetails.Close()
                            Beep()
                            flxAdjustment(Row, 0) = ""
                            flxAdjustment.Select(Row, 0, True)
                            'Call Sub to bring up item lookup dialog
                            Dim pdea As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            flxAdjustment_CellButtonClick(Nothing, pdea)
                            ' Leaving here skips the detail fill and ValidateGridAddNewIfNeeded.
                            ' The Using still disposes the reader, and Finally still closes the
                            ' connection.
                            Exit Function
                        End If
                        sdrGetDetails.Close()
                    End Using
                Else
                    ' Check if Bin Code valid where column has changed
                    If (Col = 2) Then
                        'Reopen CN connection if necessary
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim sqlGetDetails As New SqlCommand("SELECT CASE WHEN IE.decValue = 0 OR IE.decOnHand = 0 THEN 0 " &
                                                            "ELSE IE.decValue / IE.decOnHand END AS 'UnitCost', INV.bitInvSerialType, INV.strDesc, LOC.strBinCode, EXT.lngBinID " &
                                                            " FROM tblInvExt IE " &
                                                            "INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber " &
                                                            "INNER JOIN tblInvExtBin EXT ON IE.strPartNumber = EXT.strPartNumber AND IE.strLocName = EXT.strLocName " &
                                                            "INNER JOIN tblInvLocBin LOC ON EXT.lngBinID = LOC.lngID " &
                                                            "WHERE IE.strPartNumber = @SQstrPartNumber AND IE.strLocName = @SQstrLocName AND strBinCode = @SQstrBinCode", cn)
                        sqlGetDetails.Parameters.AddWithValue("@SQstrPartNumber", flxAdjustment(Row, 0))
                        sqlGetDetails.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                        sqlGetDetails.Parameters.AddWithValue("@SQstrBinCode", flxAdjustment(Row, 2))
                        Using sdrGetDetails As SqlDataReader = sqlGetDetails.ExecuteReader
                            If sdrGetDetails.HasRows Then
                                sdrGetDetails.Read()
                                ' The bin code is rewritten as stored, along with its id in column
                                ' 14, which the serial / lot queries filter on.
                                flxAdjustment(Row, 2) = CStr(sdrGetDetails(3))     'Bin Code
                                flxAdjustment(Row, 14) = CLng(sdrGetDetails(4))    'Bin Id
                            Else
                                ' No bin with this code exists for the part at this location, so
                                ' the code is cleared and the lookup opens.
                                sdrGetDetails.Close()
                                Beep()
                                flxAdjustment(Row, 2) = ""
                                flxAdjustment.Select(Row, 2, True)
                                'Call Sub to bring up item lookup dialog
                                Dim pdea As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                                flxAdjustment_CellButtonClick(Nothing, pdea)
                                Exit Function
                            End If
                            sdrGetDetails.Close()
                        End Using
                    End If
                End If
            End If
            ' Finally still runs and closes the connection.
            Exit Function
        Catch ex As Exception
            ' Column 15 marks a row still being added. A failure on such a row removes it without
            ' showing the error.
            If CBool(flxAdjustment(Row, 15)) Then
                'If current process failure on row being added then delete
                flxAdjustment.Rows.Remove(Row)
                'If new row then add a new row to datasource
                ValidateGridAddNewIfNeeded()
            Else
                ErrorDialog.Show(ex, Me, False)
                ' Existing rows keep their data. Only the styles are cleared and column 1 is
                ' selected.
                flxAdjustment.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
                flxAdjustment.Select(Row, 1, True)
            End If
        Finally
            'Close Connection
            Try
                ' ConnectionState.Closed is 0, so any other state counts as True here. The
                ' connection is closed after every edit, which is why each call reopens it at the
                ' start. The empty Catch keeps a failed close from replacing the exception already
                ' being handled.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Function

End Class
End Namespace
