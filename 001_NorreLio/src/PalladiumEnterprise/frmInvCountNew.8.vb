' Opens the serial and lot number dialog for one row of the inventory count adjustment grid and
' writes the user's choices back into that row. RefreshSerialNumbers reads the part's serial
' settings from tblInv joined to tblInvSerialTypes and works out how many units the row must
' cover. It then pre-fills frmSerialNumbers, either with blank rows or with the clSerialNumbers
' collection already stored in the row's UserData. After OK, the dialog grid becomes a new
' clSerialNumbers in UserData, the row is marked Assigned, and column 6 is rewritten from the
' assigned total; after Cancel, column 6 is reset from the previously saved serials. Either path
' calls FlxAfterEdit when the quantity changes, and the shared connection cn is opened on entry
' and closed in Finally.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits Form

    ''' <summary>
    ''' Every grid loop here starts at 1, so row 0 is never read. From the flxAdjustment row, column
    ''' 1 gives the part number, 5 the on-hand quantity, 6 the variance or quantity, 8 the status,
    ''' and 15 the dimension flag; column 16 ends up as each serial's BinID.
    ''' </summary>
    Friend Function RefreshSerialNumbers(ByVal Row As Integer) As Boolean
        Try
            ' Opens cn only when it is not already open; the Finally block closes it on every
            ' exit, including after an error.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim blnSerialNum As Boolean = False
            Dim blnAutoGenerateSerialNums As Boolean = False
            Dim intGenerateMethod As Integer = 0
            Dim intNumberFormat As Integer = 0
            Dim intNumberType As Integer = 0
            Dim intSerialLotType As Integer = 0
            Dim intLotNumberRule As Integer = 0
            Dim blnExpiryDate As Boolean = False
            Dim strUnit As String = ""
            Dim strDimProCode As String = ""
            ' Column 15 marks a dimension line. For such lines the quantity handed to the dialog
            ' stays 0 and the dimension product code is read; on Cancel, quantities are summed
            ' from the serials rather than counted.
            Dim blnDimExists As Boolean = CBool(flxAdjustment(Row, 15))
            Dim strSerialType As String = ""
            Dim blnAutoCreateLotNumber As Boolean = False
            Dim intLotNumberStartsFrom As Integer = 0
            Dim intNextLotNumber As Integer = 0
            Dim intDaysExpire As Integer = 0

            ' The LEFT JOIN keeps the part even when it has no serial type, and ISNULL turns each
            ' missing serial-type setting into 0, an empty string, or 1 for the next lot number.
            ' Only the first column, tblInv.bitInvSerialType, has no default.
            Dim oCmd As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, " &
                                                 "ISNULL(tblInvSerialTypes.bitMethod,0), " &
                                                 "ISNULL(tblInvSerialTypes.intMin,0), " &
                                                 "ISNULL(tblInvSerialTypes.intMax,0), " &
                                                 "ISNULL(tblInvSerialTypes.intFormat,0), " &
                                                 "ISNULL(tblInvSerialTypes.intType,0), " &
                                                 "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " &
                                                 "tblInv.strBuyUnit, " &
                                                 "ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), " &
                                                 "ISNULL(tblInvSerialTypes.strDimProCode,''), " &
                                                 "ISNULL(tblInvSerialTypes.strInvSerialType,'') AS strInvSerialType, " &
                                                 "ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber, 0) AS bitAutoCreateLotNumber, " &
                                                 "ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, " &
                                                 "ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, " &
                                                 "ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " &
                                                 "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
            ' The query is parameterised on the part number from column 1 of the row.
            oCmd.Parameters.AddWithValue("@SQPart", flxAdjustment(Row, 1))
            Using oDR As SqlClient.SqlDataReader = oCmd.ExecuteReader
                ' The result of Read is not checked: if no tblInv row matches the part, the first
                ' Item access throws, the Catch shows the error, and no dialog opens.
                oDR.Read()
                ' Positional reads follow the SELECT order, so each variable takes the column at
                ' its index whatever its name; indexes 2 to 5 are intMin, intMax, intFormat and
                ' intType in turn. Reordering the SELECT shifts all of them.
                blnSerialNum = oDR.Item(0)
                blnAutoGenerateSerialNums = oDR.Item(1)
                intGenerateMethod = oDR.Item(2)
                intNumberFormat = oDR.Item(3)
                intNumberType = oDR.Item(4)
                intSerialLotType = oDR.Item(5)
                blnExpiryDate = oDR.Item(6)
                strUnit = oDR.Item(7)
                intLotNumberRule = oDR.Item(8)
                ' The dimension product code is taken only for dimension lines; otherwise it
                ' reaches the dialog empty.
                If blnDimExists Then strDimProCode = oDR.Item(9)
                intDaysExpire = oDR.Item("intDaysExpire")
                strSerialType = oDR.Item("strInvSerialType")
                ' The later columns are read by alias, and these fallbacks (False, 0, 1) match the
                ' ISNULL defaults in the query.
                blnAutoCreateLotNumber = IIf(IsDBNull(oDR.Item("bitAutoCreateLotNumber")), False, CBool(oDR.Item("bitAutoCreateLotNumber")))
                intLotNumberStartsFrom = IIf(IsDBNull(oDR.Item("intLotNumberStartsFrom")), 0, CInt(oDR.Item("intLotNumberStartsFrom")))
                intNextLotNumber = IIf(IsDBNull(oDR.Item("intNextLotNumber")), 1, CInt(oDR.Item("intNextLotNumber")))
                oDR.Close()
            End Using
            ' When the part is not flagged as serial-tracked, everything below is skipped and the
            ' row is left untouched.
            If blnSerialNum Then
                ' Collects each serial held by any other Assigned row, paired with that row's part
                ' number, for the dialog's lstSerialNum. The current row is excluded, so its own
                ' serials are not in the list.
                Dim lstSerialListString As New List(Of KeyValuePair(Of String, String))
                Dim decQty As Decimal
                For intLoop As Integer = 1 To flxAdjustment.Rows.Count - 1
                    If intLoop <> Row And CStr(flxAdjustment(intLoop, 8)) = "Assigned" Then
                        Dim oTempSN As clSerialNumbers = flxAdjustment.Rows(intLoop).UserData
                        For intSerialLoop As Integer = 1 To oTempSN.Count
                            lstSerialListString.Add(New KeyValuePair(Of String, String)(oTempSN.Item(intSerialLoop - 1).SerialNumber, flxAdjustment(intLoop, 1)))
                        Next
                    End If
                Next
                decQty = 0
                ' decQty is the absolute number of units to cover. In variance mode it is on hand
                ' plus variance, rounded to 4 places: on hand 10 with variance -3 gives 7, and
                ' with variance 2 gives 12. Otherwise it is column 6 itself, so -4 becomes 4.
                ' Dimension lines keep 0.
                If Not blnDimExists Then
                    decQty = flxAdjustment(Row, 6)
                    If optVariance.Checked Then
                        Dim decOnHand As Decimal = flxAdjustment(Row, 5)
                        Dim decVariance As Decimal = flxAdjustment(Row, 6)
                        decQty = Math.Round(decOnHand + decVariance, 4)
                    End If
                    decQty = IIf(decQty < 0, decQty * -1, decQty)
                End If
                ' The transaction type is picked from the sign of CInt of column 6: negative opens
                ' the dialog as stock out, and zero or positive as stock in. Because CInt rounds
                ' first, -0.4 counts as 0 and gives stock in. The same choice is passed twice; the
                ' build date and days to expire also go in.
                Dim frmSN As frmSerialNumbers = New frmSerialNumbers(False, "", Row, flxAdjustment(Row, 1), cboLocation.Text, decQty, intGenerateMethod, intNumberFormat, intNumberType, blnAutoGenerateSerialNums, intSerialLotType, blnExpiryDate, intLotNumberRule, IIf(CInt(flxAdjustment(Row, 6)) < 0, frmSerialNumbers.TranType.InventoryStockOut, frmSerialNumbers.TranType.InventoryStockIn), "", "", strDimProCode, blnDimExists, False, False, False, False, flxAdjustment(Row, 16), False, Nothing, False, False, blnAutoCreateLotNumber, IIf(CInt(flxAdjustment(Row, 6)) < 0, frmSerialNumbers.TranType.InventoryStockOut, frmSerialNumbers.TranType.InventoryStockIn), intLotNumberStartsFrom, False, intNextLotNumber, dtpBuildDate.Value, intDaysExpire)
                frmSN.lstSerialNum = lstSerialListString
                ' Four decimal places match the rounding applied to decQty.
                frmSN.nudUnassigned.DecimalPlaces = 4
                frmSN.nudGenerate.DecimalPlaces = 4
                ' Redraw stays off while the dialog grid is filled cell by cell and is turned back
                ' on before ShowDialog.
                frmSN.flxSerialNumbers.Redraw = False
                ' Empty UserData means nothing has been assigned yet, so the dialog starts from
                ' blank rows; otherwise it is loaded from the stored collection.
                If flxAdjustment.Rows(Row).UserData Is Nothing Then
                    frmSN.decUnassigned = decQty
                    ' Serial/lot type 1 gets a single row whose quantity starts at 0; any other
                    ' type gets one row per unit, or one row for a dimension line.
                    If intSerialLotType = 1 Then
                        frmSN.flxSerialNumbers.Rows.Count = 2
                        frmSN.flxSerialNumbers(1, 1) = cboLocation.Text
                        frmSN.flxSerialNumbers(1, 2) = CStr(flxAdjustment(Row, 3))
                        ' Dialog column 17 takes the row's column 16 as a Long and is stored as
                        ' BinID after OK, while column 2 becomes Bin.
                        frmSN.flxSerialNumbers(1, 17) = CLng(flxAdjustment(Row, 16))
                        frmSN.flxSerialNumbers(1, 3) = ""
                        frmSN.flxSerialNumbers(1, 4) = 0D
                        frmSN.flxSerialNumbers(1, 5) = strUnit
                        If blnExpiryDate = True Then
                            ' With expiry tracking, the default expiry comes from
                            ' clInvLotNumber.GetDefaultExpiryDate using the build date and days to
                            ' expire; without it, the cell takes the current time.
                            frmSN.flxSerialNumbers(1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intDaysExpire)
                        Else
                            frmSN.flxSerialNumbers(1, 7) = Date.Now
                        End If
                        frmSN.flxSerialNumbers(1, 8) = ""
                        frmSN.flxSerialNumbers(1, 9) = 0D
                        frmSN.flxSerialNumbers(1, 10) = Date.Now
                        frmSN.flxSerialNumbers(1, 12) = intSerialLotType
                        frmSN.flxSerialNumbers(1, 13) = Row
                        ' A lot number is generated only for stock coming in: column 6 must be
                        ' zero or more in variance mode, and column 7 in actual mode. Column 19
                        ' marks the row as a new lot and becomes IsNewLotNumber after OK.
                        If blnAutoCreateLotNumber Then
                            If optVariance.Checked Then
                                If CInt(flxAdjustment(Row, 6)) >= 0 Then
                                    ' The row's created serial numbers go to AutoCreateLotNUmber
                                    ' with the number type and next lot number, and its result
                                    ' becomes the lot number in column 3.
                                    Dim lstSNNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                    frmSN.flxSerialNumbers(1, 3) = clInvLotNumber.AutoCreateLotNUmber(intNumberType, intNextLotNumber, lstSNNumbers)
                                    frmSN.flxSerialNumbers(1, 19) = True
                                End If
                            ElseIf optActual.Checked Then
                                If CInt(flxAdjustment(Row, 7)) >= 0 Then
                                    Dim lstSNNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                    frmSN.flxSerialNumbers(1, 3) = clInvLotNumber.AutoCreateLotNUmber(intNumberType, intNextLotNumber, lstSNNumbers)
                                    frmSN.flxSerialNumbers(1, 19) = True
                                End If
                            End If
                        End If
                    Else
                        If blnDimExists Then
                            frmSN.flxSerialNumbers.Rows.Count = 2
                        Else
                            ' Creates one row per unit plus the header: decQty 3 gives Rows.Count
                            ' 4, with rows 1 to 3 each at quantity 1. Assigning the Decimal to the
                            ' integer count rounds a fractional quantity.
                            frmSN.flxSerialNumbers.Rows.Count = decQty + 1
                        End If
                        For intLoop As Integer = 1 To frmSN.flxSerialNumbers.Rows.Count - 1
                            frmSN.flxSerialNumbers(intLoop, 1) = cboLocation.Text
                            frmSN.flxSerialNumbers(intLoop, 2) = CStr(flxAdjustment(Row, 3))
                            frmSN.flxSerialNumbers(intLoop, 17) = CLng(flxAdjustment(Row, 16))
                            frmSN.flxSerialNumbers(intLoop, 3) = ""
                            ' Dimension rows start at quantity 0, while unit rows start at 1 each.
                            If blnDimExists Then
                                frmSN.flxSerialNumbers(intLoop, 4) = 0D
                            Else
                                frmSN.flxSerialNumbers(intLoop, 4) = 1D
                            End If
                            frmSN.flxSerialNumbers(intLoop, 5) = strUnit
                            frmSN.flxSerialNumbers(intLoop, 7) = Date.Now
                            frmSN.flxSerialNumbers(intLoop, 8) = ""
                            frmSN.flxSerialNumbers(intLoop, 9) = 0D
                            frmSN.flxSerialNumbers(intLoop, 10) = Date.Now
                            frmSN.flxSerialNumbers(intLoop, 12) = intSerialLotType
                            frmSN.flxSerialNumbers(intLoop, 13) = Row
                        Next
                    End If
                Else
                    ' Stored serials are reloaded row for row. decUnassigned is still the full
                    ' decQty, and decAssignedQty totals the stored quantities for the top-up check
                    ' below.
                    Dim oCurrstoredSerial As clSerialNumbers = flxAdjustment.Rows(Row).UserData
                    frmSN.decUnassigned = decQty
                    frmSN.flxSerialNumbers.Rows.Count = oCurrstoredSerial.Count + 1
                    Dim decAssignedQty As Decimal
                    decAssignedQty = 0
                    For iLoop As Integer = 1 To oCurrstoredSerial.Count
                        decAssignedQty += oCurrstoredSerial(iLoop - 1).Quantity
                        frmSN.flxSerialNumbers(iLoop, 1) = cboLocation.Text
                        frmSN.flxSerialNumbers(iLoop, 2) = CStr(flxAdjustment(Row, 3))
                        frmSN.flxSerialNumbers(iLoop, 17) = CLng(flxAdjustment(Row, 16))
                        ' LastDoc goes into column 0 only when it is non-empty; after OK it is
                        ' read back from there.
                        If oCurrstoredSerial(iLoop - 1).LastDoc.Length > 0 Then
                            frmSN.flxSerialNumbers(iLoop, 0) = oCurrstoredSerial(iLoop - 1).LastDoc
                        End If
                        frmSN.flxSerialNumbers(iLoop, 3) = oCurrstoredSerial(iLoop - 1).SerialNumber
                        frmSN.flxSerialNumbers(iLoop, 4) = oCurrstoredSerial(iLoop - 1).Quantity
                        frmSN.flxSerialNumbers(iLoop, 5) = oCurrstoredSerial(iLoop - 1).Unit
                        If blnExpiryDate = True Then
                            frmSN.flxSerialNumbers(iLoop, 7) = oCurrstoredSerial(iLoop - 1).ExpiryDate
                        Else
                            frmSN.flxSerialNumbers(iLoop, 7) = Date.Now
                        End If
                        ' Columns 8 to 10 keep a copy of the serial, quantity and expiry as
                        ' loaded. After OK, a row whose serial now differs from column 8 records
                        ' them as its old values; new rows have an empty column 8 and never do.
                        frmSN.flxSerialNumbers(iLoop, 8) = frmSN.flxSerialNumbers(iLoop, 3)
                        frmSN.flxSerialNumbers(iLoop, 9) = frmSN.flxSerialNumbers(iLoop, 4)
                        frmSN.flxSerialNumbers(iLoop, 10) = frmSN.flxSerialNumbers(iLoop, 7)
                        frmSN.flxSerialNumbers(iLoop, 12) = oCurrstoredSerial(iLoop - 1).SerialLotType
                        frmSN.flxSerialNumbers(iLoop, 13) = oCurrstoredSerial(iLoop - 1).LineNumber
                        ' Column 14 is filled only for serials flagged as having a dimension.
                        If oCurrstoredSerial(iLoop - 1).DimensionExists Then
                            frmSN.flxSerialNumbers(iLoop, 14) = oCurrstoredSerial(iLoop - 1).Dimension
                        End If
                    Next
                    ' Adds rows when the count needs more than was stored, never for dimension
                    ' lines. Lot type 1 gets a single extra row at quantity 0, with a generated
                    ' lot on stock in; other types get one row per missing unit.
                    If decQty > decAssignedQty And Not blnDimExists Then
                        If intSerialLotType = 1 Then
                            frmSN.flxSerialNumbers.Rows.Count += 1
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 1) = cboLocation.Text
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = CStr(flxAdjustment(Row, 3))
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CLng(flxAdjustment(Row, 16))
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                            If blnExpiryDate = True Then
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intDaysExpire)
                            Else
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 12) = intSerialLotType
                            frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            If blnAutoCreateLotNumber Then
                                If optVariance.Checked Then
                                    If CInt(flxAdjustment(Row, 6)) >= 0 Then
                                        Dim lstSNNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                        frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(intNumberType, intNextLotNumber, lstSNNumbers)
                                        frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 19) = True
                                    End If
                                ElseIf optActual.Checked Then
                                    If CInt(flxAdjustment(Row, 7)) >= 0 Then
                                        Dim lstSNNumbers As List(Of String) = GetCreatedSerialNumbers(Row)
                                        frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = clInvLotNumber.AutoCreateLotNUmber(intNumberType, intNextLotNumber, lstSNNumbers)
                                        frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 19) = True
                                    End If
                                End If
                            End If
                        Else
                            ' The loop count uses the number of stored serials, not
                            ' decAssignedQty: decQty 5 with 3 stored adds 2 rows. These rows take
                            ' their location and bin from the form's combo boxes, not from the
                            ' grid row.
                            For iLoop As Integer = 1 To decQty - oCurrstoredSerial.Count
                                frmSN.flxSerialNumbers.Rows.Count += 1
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 1) = cboLocation.Text
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 2) = cboBin.Text
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 17) = CStr(cboBin.SelectedValue)
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                If blnDimExists Then
                                    frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 5) = strUnit
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 12) = intSerialLotType
                                frmSN.flxSerialNumbers(frmSN.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If
                frmSN.flxSerialNumbers.Redraw = True
                ' On OK, the row's serials are rebuilt from scratch: each dialog row becomes a
                ' clSerialNumber in a new collection held in the form field oSerialNumbers, and
                ' decNewQty totals column 4.
                If frmSN.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    blnSNLotCancelled = False
                    Dim decNewQty As Decimal
                    decNewQty = 0
                    oSerialNumbers = New clSerialNumbers
                    'Store the assigned serial numbers
                    For iLoop As Integer = 1 To frmSN.flxSerialNumbers.Rows.Count - 1
                        decNewQty += CDec(frmSN.flxSerialNumbers(iLoop, 4))
                        Dim oSN As New clSerialNumber
                        If frmSN.flxSerialNumbers(iLoop, 0) IsNot Nothing Then oSN.LastDoc = frmSN.flxSerialNumbers(iLoop, 0)
                        oSN.SerialNumber = frmSN.flxSerialNumbers(iLoop, 3)
                        oSN.Location = cboLocation.Text
                        oSN.Quantity = frmSN.flxSerialNumbers(iLoop, 4)
                        oSN.Unit = frmSN.flxSerialNumbers(iLoop, 5)
                        oSN.ExpiryDateExists = blnExpiryDate
                        oSN.ExpiryDate = frmSN.flxSerialNumbers(iLoop, 7)
                        oSN.SerialLotType = frmSN.flxSerialNumbers(iLoop, 12)
                        oSN.LineNumber = frmSN.flxSerialNumbers(iLoop, 13)
                        oSN.DimensionExists = blnDimExists
                        oSN.Dimension = frmSN.flxSerialNumbers(iLoop, 15)
                        ' A serial counts as changed only when it had an original value and now
                        ' differs from it, ignoring case. Unchanged and new rows get an empty old
                        ' serial, 0, and the current time.
                        If CStr(frmSN.flxSerialNumbers(iLoop, 8)).Length > 0 And StrComp(frmSN.flxSerialNumbers(iLoop, 3), frmSN.flxSerialNumbers(iLoop, 8), CompareMethod.Text) <> 0 Then
                            oSN.OldSerialNumber = frmSN.flxSerialNumbers(iLoop, 8)
                            oSN.OldQuantity = CDec(CStr(frmSN.flxSerialNumbers(iLoop, 9)))
                            oSN.OldExpiryDate = frmSN.flxSerialNumbers(iLoop, 10)
                        Else
                            oSN.OldSerialNumber = ""
                            oSN.OldQuantity = 0
                            oSN.OldExpiryDate = Date.Now
                        End If
                        oSN.Bin = frmSN.flxSerialNumbers(iLoop, 2)
                        oSN.BinID = frmSN.flxSerialNumbers(iLoop, 17)
                        oSN.InvSerialType = strSerialType
                        ' Rows never marked in column 19 are stored as not being new lots.
                        oSN.IsNewLotNumber = IIf(IsNothing(frmSN.flxSerialNumbers(iLoop, 19)), False, frmSN.flxSerialNumbers(iLoop, 19))
                        oSerialNumbers.Add(oSN)
                    Next
                    ' Stores the collection and the Assigned status that the loop near the top of
                    ' this method reads for other rows.
                    flxAdjustment.Rows(Row).UserData = oSerialNumbers
                    flxAdjustment(Row, 8) = "Assigned"
                    ' When the assigned total differs from decQty, column 6 is rewritten. In
                    ' variance mode it becomes the total minus on hand, times -1 if column 6 was
                    ' negative: on hand 10, variance 2, total 11 gives 1. Otherwise it is the
                    ' total, negated for a negative entry: -4 with 3 assigned gives -3.
                    If decQty <> decNewQty Then
                        If optVariance.Checked Then
                            If CInt(flxAdjustment(Row, 6)) < 0 Then
                                flxAdjustment(Row, 6) = (decNewQty - CDec(flxAdjustment(Row, 5))) * -1
                            Else
                                flxAdjustment(Row, 6) = decNewQty - CDec(flxAdjustment(Row, 5))
                            End If
                        Else
                            If CInt(flxAdjustment(Row, 6)) < 0 Then
                                flxAdjustment(Row, 6) = decNewQty * -1
                            Else
                                flxAdjustment(Row, 6) = decNewQty
                            End If
                        End If
                        ' FlxAfterEdit gets True for lot type 1 and for dimension lines, and False
                        ' for unit serials.
                        If intSerialLotType = 1 Then
                            FlxAfterEdit(6, Row, True)
                        ElseIf blnDimExists Then
                            FlxAfterEdit(6, Row, True)
                        Else
                            FlxAfterEdit(6, Row, False)
                        End If
                    End If
                Else
                    ' On Cancel, blnSNLotCancelled is set and the row keeps its stored serials. If
                    ' any exist, column 6 is recomputed from them with the same formulas as after
                    ' OK.
                    blnSNLotCancelled = True
                    Dim oSavedSerial As clSerialNumbers = flxAdjustment.Rows(Row).UserData
                    If Not oSavedSerial Is Nothing Then
                        Dim decSavedQty As Decimal
                        decSavedQty = 0
                        ' Lot type 1 and dimension lines total the stored quantities; unit serials
                        ' count one each, so 3 stored serials give 3.
                        If intSerialLotType = 1 Then
                            For iloop As Integer = 1 To oSavedSerial.Count
                                decSavedQty += oSavedSerial.Item(iloop - 1).Quantity
                            Next
                        ElseIf blnDimExists Then
                            For iloop As Integer = 1 To oSavedSerial.Count
                                decSavedQty += oSavedSerial.Item(iloop - 1).Quantity
                            Next
                        Else
                            decSavedQty = oSavedSerial.Count
                        End If
                        If decQty <> decSavedQty Then
                            If optVariance.Checked Then
                                If CInt(flxAdjustment(Row, 6)) < 0 Then
                                    flxAdjustment(Row, 6) = (decSavedQty - CDec(flxAdjustment(Row, 5))) * -1
                                Else
                                    flxAdjustment(Row, 6) = decSavedQty - CDec(flxAdjustment(Row, 5))
                                End If
                            Else
                                If CInt(flxAdjustment(Row, 6)) < 0 Then
                                    flxAdjustment(Row, 6) = decSavedQty * -1
                                Else
                                    flxAdjustment(Row, 6) = decSavedQty
                                End If
                            End If
                            ' Unlike the OK path, False is passed here for every serial type.
                            FlxAfterEdit(6, Row, False)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a part with no tblInv row, is shown through ErrorDialog
            ' instead of propagating to the caller.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored, so closing never throws out of this method.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
End Class
End Namespace
