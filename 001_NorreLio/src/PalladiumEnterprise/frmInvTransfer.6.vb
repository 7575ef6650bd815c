' Opens the serial/lot assignment dialog for one row of the transfer grid and writes the result
' back to that row. The item's serial settings are read from the database first. The dialog grid
' is then pre-filled, either from the clSerialNumbers collection already stored in the row's
' UserData or with blank lines sized to the row quantity. On OK a fresh collection replaces
' UserData, the row is marked "Assigned", and the quantity is resynced. On cancel the quantity is
' recomputed from the existing assignments. The shared connection cn, the field oSerialNumbers and
' the flag blnSNLotCancelled are state shared with the rest of the form.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.frmSerialNumbers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    ''' <summary>
    ''' Row indexes flxTransfer. The grid columns used are 0 part number, 2 quantity, 3 bin, 9
    ''' status, 11 dimension flag, 14 bin ID and 19 a second quantity kept in step with column 2.
    ''' </summary>
    Friend Function RefreshSerialNumbers(ByVal Row As Integer) As Boolean
        Try
            ' The connection is opened only if needed, but the Finally block closes it on every
            ' exit, so it is never left open after this call.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Set serials if available for item
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim blnTrackSerial As Boolean = False
            Dim blnSerialNumberType As Boolean = False
            Dim intSerialMin As Integer = 0
            Dim intSerialMax As Integer = 0
            Dim intSerialFormat As Integer = 0
            Dim intSerialType As Integer = 0
            Dim bnlExpiryDate As Boolean = False
            Dim strSerialType As String = ""
            Dim strBuyUnit As String = ""
            Dim strDimCode As String = ""
            Dim intExpiryDateTR As Integer = 0

            ' Column 11 switches dimension processing on. It decides whether the dimension code is
            ' loaded, where the dialog quantity comes from, and whether new per-unit lines start
            ' at quantity 0 or 1.
            Dim bnlDimProcess As Boolean = flxTransfer.Item(Row, 11)
            Dim blnAutoCreateLot As Boolean = False
            Dim intLotNumberStartsFrom As Integer = 0
            Dim intNextLotNumber As Integer = 0
            Dim intExpireDate As Integer = 0


            ' The LEFT JOIN still returns the item when it has no serial type. The ISNULL defaults
            ' give every serial-type column a usable value (next lot number falls back to 1), so
            ' the conversions below do not meet DBNull for those fields.
            Dim cmdSerial As New SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), " &
                                            "ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), " &
                                            "ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), " &
                                            "ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, " &
                                            "ISNULL(tblInvSerialTypes.intExpiryDateAuthTR,0), ISNULL(tblInvSerialTypes.strDimProCode,''), " &
                                            "ISNULL(tblInvSerialTypes.strInvSerialType,''), " &
                                            "ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0) AS bitAutoCreateLotNumber, " &
                                            "ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0) AS intLotNumberStartsFrom, " &
                                            "ISNULL(tblInvSerialTypes.intNextLotNumber, 1) AS intNextLotNumber, " &
                                            "ISNULL(tblInvSerialTypes.intDaysExpire, 0) AS intDaysExpire " &
                                            "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                            "WHERE tblInv.strPartNumber = @SQPart", cn)

            cmdSerial.Parameters.AddWithValue("@SQPart", flxTransfer(Row, 0))
            Using rdr As SqlDataReader = cmdSerial.ExecuteReader
                ' Only the first matching row is read; the part number is expected to exist in
                ' tblInv.
                rdr.Read()
                blnTrackSerial = CBool(rdr.Item(0))
                blnSerialNumberType = CBool(rdr.Item(1))
                intSerialMin = CInt(rdr.Item(2))
                intSerialMax = CInt(rdr.Item(3))
                intSerialFormat = CInt(rdr.Item(4))
                intSerialType = CInt(rdr.Item(5))
                bnlExpiryDate = CBool(rdr.Item(6))
                strBuyUnit = CStr(rdr.Item(7))
                intExpiryDateTR = CInt(rdr.Item(8))
                If bnlDimProcess = True Then
                    ' The dimension code stays empty unless the row is flagged for dimension
                    ' processing.
                    strDimCode = CStr(rdr.Item(9))
                End If

                intExpireDate = CInt(rdr("intDaysExpire"))

                strSerialType = CStr(rdr.Item(10))

                ' IIf evaluates both branches before choosing, so the conversion runs even when
                ' the value is DBNull. It is the ISNULL in the query that keeps these lines from
                ' failing.
                blnAutoCreateLot = IIf((IsDBNull(rdr("bitAutoCreateLotNumber"))), False, CBool(rdr("bitAutoCreateLotNumber")))
                intLotNumberStartsFrom = IIf((IsDBNull(rdr("intLotNumberStartsFrom"))), 0, CInt(rdr("intLotNumberStartsFrom")))
                intNextLotNumber = IIf((IsDBNull(rdr("intNextLotNumber"))), 1, CInt(rdr("intNextLotNumber")))

                rdr.Close()
            End Using
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            If blnTrackSerial Then

                ' Collects pairs of serial number and part number from other rows, so the dialog
                ' can see serials already used elsewhere on this document.
                Dim lstSerialNums As New List(Of KeyValuePair(Of String, String))
                'Populate with Previously Entered Serial Numbers
                For i = 1 To flxTransfer.Rows.Count - 1
                    ' Row 0 is the header. The current row is skipped because its own serials are
                    ' loaded separately below, and only rows marked "Assigned" are read, since
                    ' only those carry a clSerialNumbers in UserData.
                    If Not i = Row And CStr(flxTransfer.Item(i, 9)) = "Assigned" Then
                        Dim oItmSerialNums As clSerialNumbers = DirectCast(flxTransfer.Rows(i).UserData, clSerialNumbers)

                        For j = 1 To oItmSerialNums.Count
                            lstSerialNums.Add(New KeyValuePair(Of String, String)(oItmSerialNums(j - 1).SerialNumber, CStr(flxTransfer.Item(i, 0))))
                        Next

                    End If
                Next

                ' With dimension processing the quantity is taken only once the row already has
                ' assignments; otherwise the dialog starts with 0 to assign.
                Dim decQTY As Decimal = 0
                If bnlDimProcess = True Then
                    If Not (flxTransfer.Rows(Row).UserData Is Nothing) Then
                        decQTY = flxTransfer(Row, 2)
                    End If
                Else
                    decQTY = flxTransfer(Row, 2)
                End If

                ' Opened as a transfer-out from the source location. The build date and
                ' days-to-expire are passed so the dialog can default expiry dates the same way
                ' this method does.
                Dim frm As New frmSerialNumbers(False, lblDocNumber.Text, Row, CStr(flxTransfer.Item(Row, 0)), cboFromLoc.Text, decQTY, intSerialMin, intSerialMax, intSerialFormat, blnSerialNumberType, intSerialType, bnlExpiryDate, intExpiryDateTR, TranType.InvTransferOut, "", strSerialType, strDimCode, bnlDimProcess, False, False, False, False, CStr(flxTransfer(Row, 14)),
                                                False, Nothing, False, False, blnAutoCreateLot, "", intLotNumberStartsFrom, False, intNextLotNumber, dtpBuildDate.Value, intExpireDate)


                'Pass Previously Entered Serial Numbers
                frm.lstSerialNum = lstSerialNums


                ' Redraw is switched off while many cells are set and switched back on before the
                ' dialog is shown.
                frm.flxSerialNumbers.Redraw = False

                ' No earlier assignment exists for this row, so blank lines are built.
                If flxTransfer.Rows(Row).UserData Is Nothing Then
                    frm.decUnassigned = decQTY

                    ' Serial type 1 gets one line with quantity 0, and the user enters the amount
                    ' on that line.
                    If intSerialType = 1 Then
                        frm.flxSerialNumbers.Rows.Count = 2
                        frm.flxSerialNumbers(1, 1) = cboFromLoc.Text
                        frm.flxSerialNumbers(1, 2) = CStr(flxTransfer.Item(Row, 3))
                        frm.flxSerialNumbers(1, 17) = CStr(flxTransfer.Item(Row, 14))
                        frm.flxSerialNumbers(1, 3) = ""
                        frm.flxSerialNumbers(1, 4) = 0D
                        frm.flxSerialNumbers(1, 5) = strBuyUnit
                        If bnlExpiryDate Then
                            ' The default expiry comes from the build date plus the days-to-expire
                            ' setting.
                            frm.flxSerialNumbers(1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intExpireDate)
                        Else
                            frm.flxSerialNumbers(1, 7) = Date.Now
                        End If
                        ' Columns 8 to 10 hold the original serial, quantity and date. Leaving the
                        ' serial blank marks the line as new, so the OK handler stores no old
                        ' values for it.
                        frm.flxSerialNumbers(1, 8) = ""
                        frm.flxSerialNumbers(1, 9) = 0D
                        frm.flxSerialNumbers(1, 10) = Date.Now

                        frm.flxSerialNumbers(1, 12) = intSerialType
                        frm.flxSerialNumbers(1, 13) = Row

                    Else

                        ' Other types get one line per unit: a quantity of 5 gives Rows.Count 6
                        ' (header plus 5). A dimension row gets a single line instead.
                        If Not bnlDimProcess Then
                            frm.flxSerialNumbers.Rows.Count = decQTY + 1
                        Else
                            frm.flxSerialNumbers.Rows.Count = 2
                        End If

                        For i = 1 To frm.flxSerialNumbers.Rows.Count - 1

                            frm.flxSerialNumbers(i, 1) = cboFromLoc.Text
                            frm.flxSerialNumbers(i, 3) = ""

                            frm.flxSerialNumbers(1, 2) = CStr(flxTransfer.Item(Row, 3))
                            frm.flxSerialNumbers(1, 17) = CStr(flxTransfer.Item(Row, 14))

                            ' Dimension lines start at 0 so the user enters the quantity; plain
                            ' serial lines count as 1 unit each.
                            If bnlDimProcess Then
                                frm.flxSerialNumbers(i, 4) = 0D
                            Else
                                frm.flxSerialNumbers(i, 4) = 1D
                            End If

                            frm.flxSerialNumbers(i, 5) = strBuyUnit

                            frm.flxSerialNumbers(i, 7) = Date.Now


                            frm.flxSerialNumbers(i, 8) = ""
                            frm.flxSerialNumbers(i, 9) = 0D
                            frm.flxSerialNumbers(i, 10) = Date.Now


                            frm.flxSerialNumbers(i, 12) = intSerialType
                            frm.flxSerialNumbers(i, 13) = Row

                        Next
                    End If


                Else

                    ' Existing assignments are reloaded so the user edits them rather than
                    ' starting over.
                    Dim itm As clSerialNumbers = DirectCast(flxTransfer.Rows(Row).UserData, clSerialNumbers)
                    frm.decUnassigned = decQTY
                    frm.flxSerialNumbers.Rows.Count = itm.Count + 1

                    ' decSN totals the quantities already assigned, and the top-up check below
                    ' compares that total against the row quantity.
                    Dim decSN As Decimal = 0.0

                    For i = 1 To itm.Count
                        decSN = decSN + itm(i - 1).Quantity
                        frm.flxSerialNumbers(i, 1) = cboFromLoc.Text
                        ' LastDoc goes into column 0 only when the serial carries one.
                        If itm(i - 1).LastDoc.Length > 0 Then
                            frm.flxSerialNumbers(i, 0) = itm(i - 1).LastDoc
                        End If
                        frm.flxSerialNumbers(i, 3) = itm(i - 1).SerialNumber
                        frm.flxSerialNumbers(i, 4) = itm(i - 1).Quantity
                        frm.flxSerialNumbers(i, 5) = itm(i - 1).Unit

                        frm.flxSerialNumbers(1, 2) = itm(i - 1).Bin
                        frm.flxSerialNumbers(1, 17) = CStr(itm(i - 1).BinID)


                        If bnlExpiryDate Then
                            frm.flxSerialNumbers(i, 7) = itm(i - 1).ExpiryDate
                        Else
                            frm.flxSerialNumbers(i, 7) = Date.Now
                        End If
                        ' The current serial, quantity and date are copied into the "original"
                        ' columns so that changes can be detected when the dialog returns.
                        frm.flxSerialNumbers(i, 8) = frm.flxSerialNumbers(i, 3)
                        frm.flxSerialNumbers(i, 9) = frm.flxSerialNumbers(i, 4)
                        frm.flxSerialNumbers(i, 10) = frm.flxSerialNumbers(i, 7)

                        frm.flxSerialNumbers(i, 12) = itm(i - 1).SerialLotType
                        frm.flxSerialNumbers(i, 13) = itm(i - 1).LineNumber
                        ' The dimension value is restored only for lines that recorded one.
                        If itm(i - 1).DimensionExists Then
                            frm.flxSerialNumbers(i, 15) = itm(i - 1).Dimension
                        End If

                    Next


                    ' When the row quantity is larger than the total already assigned, lines are
                    ' added for the difference. For type 1, a quantity of 10 with 7 assigned adds
                    ' one blank line at quantity 0.
                    If decQTY > decSN And Not bnlDimProcess Then
                        If intSerialType = 1 Then
                            frm.flxSerialNumbers.Rows.Count += 1
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 1) = cboFromLoc.Text
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                            frm.flxSerialNumbers(1, 2) = CStr(flxTransfer.Item(Row, 3))
                            frm.flxSerialNumbers(1, 17) = CStr(flxTransfer.Item(Row, 14))
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit

                            If bnlExpiryDate Then
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtpBuildDate.Value, intExpireDate)
                            Else
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                            End If
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now

                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerialType
                            frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                        Else
                            ' Per-unit types get one new line per missing serial: a quantity of 5
                            ' with 3 serials adds 2 lines.
                            For i As Integer = 1 To decQTY - itm.Count
                                frm.flxSerialNumbers.Rows.Count += 1

                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 1) = cboFromLoc.Text
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 3) = ""
                                frm.flxSerialNumbers(1, 2) = CStr(flxTransfer.Item(Row, 3))
                                frm.flxSerialNumbers(1, 17) = CStr(flxTransfer.Item(Row, 14))
                                If bnlDimProcess Then
                                    frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 0D
                                Else
                                    frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 4) = 1D
                                End If
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 5) = strBuyUnit


                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 8) = ""
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 9) = 0D
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 10) = Date.Now

                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 12) = intSerialType
                                frm.flxSerialNumbers(frm.flxSerialNumbers.Rows.Count - 1, 13) = Row
                            Next
                        End If
                    End If
                End If

                frm.flxSerialNumbers.Redraw = True

                ' Modal, owned by this form; only an OK result commits the dialog's lines.
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    ' The flag tells the calling code whether the user confirmed or cancelled the
                    ' assignment.
                    blnSNLotCancelled = False

                    Dim decAssignedQty As Decimal = 0
                    ' The field is replaced with a new collection built from every dialog line, so
                    ' lines removed in the dialog are dropped.
                    oSerialNumbers = New clSerialNumbers
                    For i = 1 To frm.flxSerialNumbers.Rows.Count - 1
                        ' Summing column 4 gives the quantity actually assigned, which is compared
                        ' with the row quantity below.
                        decAssignedQty = decAssignedQty + CDec(frm.flxSerialNumbers(i, 4))
                        Dim SerNum As New clSerialNumber
                        With SerNum
                            ' LastDoc is copied only when the dialog line has a value in column 0.
                            If Not (frm.flxSerialNumbers(i, 0) Is Nothing) Then
                                .LastDoc = CStr(frm.flxSerialNumbers(i, 0))
                            End If
                            .SerialNumber = frm.flxSerialNumbers(i, 3)
                            .BinID = CStr(frm.flxSerialNumbers(i, 17))
                            .Bin = frm.flxSerialNumbers(i, 2)
                            .Quantity = frm.flxSerialNumbers(i, 4)
                            .Unit = frm.flxSerialNumbers(i, 5)
                            .ExpiryDateExists = bnlExpiryDate
                            .ExpiryDate = frm.flxSerialNumbers(i, 7)
                            .SerialLotType = frm.flxSerialNumbers(i, 12)
                            .LineNumber = frm.flxSerialNumbers(i, 13)
                            .DimensionExists = bnlDimProcess
                            .Dimension = frm.flxSerialNumbers(i, 15)

                            ' Old values are kept only when the line had an original serial and it
                            ' was changed. The comparison ignores case, so changing "ab1" to "AB1"
                            ' counts as unchanged and the old fields are reset.
                            If CStr(frm.flxSerialNumbers(i, 8)).Length > 0 And StrComp(frm.flxSerialNumbers(i, 3), frm.flxSerialNumbers(i, 8), CompareMethod.Text) <> 0 Then
                                .OldSerialNumber = CStr(frm.flxSerialNumbers(i, 8))
                                .OldQuantity = CStr(frm.flxSerialNumbers(i, 9))
                                .OldExpiryDate = CDate(frm.flxSerialNumbers(i, 10))
                            Else
                                .OldSerialNumber = ""
                                .OldQuantity = 0
                                .OldExpiryDate = Date.Now
                            End If

                        End With
                        oSerialNumbers.Add(SerNum)
                    Next
                    ' Storing the collection in UserData is what the reload branch above and the
                    ' scan of other rows read on later calls.
                    flxTransfer.Rows(Row).UserData = oSerialNumbers

                    ' "Assigned" is the status the other-rows scan checks before casting that
                    ' row's UserData.
                    flxTransfer.Item(Row, 9) = "Assigned"

                    ' When the assigned total differs from the row quantity, both quantity columns
                    ' take the assigned total. FlxAfterEdit is then run on column 2, with its last
                    ' argument True for type 1 or dimension rows and False for per-unit serials.
                    If Not decQTY = decAssignedQty Then
                        flxTransfer(Row, 2) = decAssignedQty
                        flxTransfer(Row, 19) = decAssignedQty

                        If intSerialType = 1 Then
                            FlxAfterEdit(2, Row, False, True)
                        Else
                            If bnlDimProcess Then
                                FlxAfterEdit(2, Row, False, True)
                            Else
                                FlxAfterEdit(2, Row, False, False)
                            End If
                        End If
                    End If
                Else
                    ' On cancel the stored assignments stay as they were, but the row quantity is
                    ' brought back in line with them.
                    blnSNLotCancelled = True
                    Dim item As clSerialNumbers = DirectCast(flxTransfer.Rows(Row).UserData, clSerialNumbers)
                    If Not item Is Nothing Then

                        Dim decSN As Decimal = 0.0
                        ' Type 1 and dimension rows total the line quantities. Plain per-unit
                        ' serials count lines instead, so 4 stored serials give a quantity of 4.
                        If intSerialType = 1 Then
                            For i = 1 To item.Count
                                decSN = decSN + item(i - 1).Quantity
                            Next
                        Else
                            If bnlDimProcess Then
                                For i = 1 To item.Count
                                    decSN = decSN + item(i - 1).Quantity
                                Next
                            Else
                                decSN = item.Count
                            End If
                        End If

                        ' Column 19 is updated here only for dimension rows of serial type 0.
                        If bnlDimProcess = True And intSerialType = 0 Then
                            flxTransfer.Item(Row, 19) = decSN
                        End If


                        ' FlxAfterEdit runs only when the recomputed quantity differs from the row
                        ' quantity.
                        If Not decQTY = decSN Then
                            flxTransfer(Row, 2) = decSN
                            FlxAfterEdit(2, Row, False, False)
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, and the connection is still closed by
            ' the Finally block.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Any failure while closing is swallowed, so it cannot replace an error already
            ' reported.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function



End Class
End Namespace
