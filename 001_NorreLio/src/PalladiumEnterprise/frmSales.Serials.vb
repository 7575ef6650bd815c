' Builds the serial/lot dialog for one sales grid line and writes its result back to the line. The
' part's tracking settings are read through the shared connection `cn`, which is opened on entry
' and closed on every exit. Lots already on other lines are collected, and the dialog's rows are
' seeded from the line's saved numbers or from its bins in `listInvBinExtRowId`. After the dialog
' closes, the row's `UserData` and column 42 are set, and the line quantity may be changed through
' `FlxAfterEdit`. The form flags `blnSNLotCancelled` and `blnSerialNumberAssigned` record the
' outcome.
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Opens the serial/lot dialog for a serial or lot line, as the delivery advice's
    ''' RefreshSerialNumbers does, on the sales grid's columns: part 1, location 3, quantity 4,
    ''' bin code 5, stock quantity 39 and unit 40, units per sale 46, dimension profile 55, bin id
    ''' 84; "Assigned" goes in column 42. The line's bins (listInvBinExtRowId, keyed by the grid
    ''' row) seed the dialog's bins. On OK the dialog's rows become the row's clSerialNumbers and a
    ''' changed total sets the line's quantity (recalculated without asking for numbers again); on
    ''' cancel the saved numbers' total stands.
    ''' </summary>
    Friend Function RefreshSerialNumbers(ByVal Row As Integer) As Boolean
        With flxSales
            Try
                ' The Finally block closes this connection on every path, including the early
                ' Returns inside the Using block below.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim blnBatchTracking, blnSerialNumberTracking, blnExpiryDate, blnDimPosInd, blnAutoLot As Boolean
                Dim intSerialLength, intStartsFrom, intSerialType, intTranType, intAutDA, intAutoLotFrom, intDaysExpire As Integer
                Dim intNextLotNumber As Integer = 1
                Dim strInvSerialType As String = "", StrDimProCode As String = ""
                ' A non-empty dimension profile cell makes the line dimensional, which changes how
                ' dialog rows are counted and seeded further down.
                Dim rwIsDimensional As Boolean = Len(CStr(.Item(Row, 55))) > 0
                ' Because of the LEFT JOIN, a part with no serial type still returns one row, with
                ' the ISNULL defaults (flags 0, next lot number 1). A part missing from tblInv
                ' returns no row at all.
                Dim par As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), ISNULL(tblInvSerialTypes.intExpiryDateAuthDA,0), ISNULL(tblInvSerialTypes.strInvSerialType,''), ISNULL(tblInvSerialTypes.strDimProCode,''), ISNULL(tblInvSerialTypes.bitDPSingleSN,0), ISNULL(tblInvSerialTypes.bitAutoCreateLotNumber,0), ISNULL(tblInvSerialTypes.intLotNumberStartsFrom, 0), ISNULL(tblInvSerialTypes.intNextLotNumber, 1), ISNULL(tblInvSerialTypes.intDaysExpire, 0) FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                par.Parameters.AddWithValue("@SQPart", .Item(Row, 1))
                Using dr = par.ExecuteReader
                    ' An unknown part number returns False without showing the dialog.
                    If Not dr.Read Then Return False
                    blnBatchTracking = dr.Item(0)
                    blnSerialNumberTracking = dr.Item(1)
                    intSerialLength = dr.Item(2)
                    intStartsFrom = dr.Item(3)
                    intSerialType = dr.Item(4)
                    intTranType = dr.Item(5)
                    blnExpiryDate = dr.Item(6)
                    intAutDA = dr.Item(7)
                    strInvSerialType = dr.Item(8)
                    ' The dimension profile code and the single-number flag are taken only for
                    ' dimensional lines; otherwise they stay empty and False.
                    If rwIsDimensional Then
                        StrDimProCode = dr.Item(9)
                        blnDimPosInd = dr.Item(10)
                    End If
                    blnAutoLot = dr.Item(11)
                    intAutoLotFrom = dr.Item(12)
                    intNextLotNumber = dr.Item(13)
                    intDaysExpire = dr.Item(14)
                End Using
                ' A part whose tracking flag is off returns False, so no dialog is shown.
                If Not blnBatchTracking Then Return False
                ' Lots already assigned on the other lines, as (lot number, part number) pairs.
                Dim lstLots As New List(Of KeyValuePair(Of String, String))
                ' Row 0 is the header, and the current row is skipped. Only rows marked "Assigned"
                ' that hold a clSerialNumbers contribute to the list handed to the dialog.
                For i As Integer = 1 To .Rows.Count - 1
                    If i <> Row And CStr(.Item(i, 42)) = "Assigned" AndAlso .Rows(i).UserData IsNot Nothing Then
                        Dim oAssigned As clSerialNumbers = .Rows(i).UserData
                        For j As Integer = 1 To oAssigned.Count
                            lstLots.Add(New KeyValuePair(Of String, String)(oAssigned.Item(j - 1).SerialNumber, .Item(i, 1)))
                        Next
                    End If
                Next
                ' The absolute value makes a negative stock quantity count as positive rows, e.g.
                ' -3 gives 3. Val turns a blank cell into 0.
                Dim decStockQty As Decimal = Math.Abs(CDec(Val(.Item(Row, 39))))
                Dim decCF As Decimal = CDec(Val(.Item(Row, 46)))
                ' A blank or zero units-per-sale value falls back to 1, so the divisions by
                ' `decCF` below never divide by zero.
                If decCF = 0 Then decCF = 1
                Dim CurrentListBin As List(Of InvBinExt) = (From p In listInvBinExtRowId Where p.intRowId = Row).ToList
                Dim strBinId As String = CStr(.Item(Row, 84))
                ' A single bin id such as "12" counts as one bin; "12,15" counts as several and is
                ' seeded per bin below.
                Dim blnOneBin As Boolean = strBinId IsNot Nothing AndAlso strBinId.Length > 0 AndAlso Not strBinId.Contains(",")
                Dim frmSerials As New frmSerialNumbers(blnPosted, txtDocNumber.Text, Row, .Item(Row, 1), .Item(Row, 3), decStockQty, intSerialLength, intStartsFrom, intSerialType, blnSerialNumberTracking, intTranType, blnExpiryDate, intAutDA, frmSerialNumbers.TranType.SalesInvoice, CStr(.Item(Row, 66)), strInvSerialType, StrDimProCode, rwIsDimensional, False, blnDimPosInd, False, TransactionType = SalesType.SalesOrder, strBinId, False, CurrentListBin, TransactionType = SalesType.Invoice, False, blnAutoLot, "", intAutoLotFrom, False, intNextLotNumber, dtpDocDate.Value, intDaysExpire)
                frmSerials.blnCreditBtnSelected = blnCreditBtnSelected Or TransactionType = SalesType.CreditNote
                frmSerials.lstSerialNum = lstLots
                frmSerials.decUnassigned = decStockQty
                frmSerials.decConvertionFactorValue = decCF
                ' Redraw stays off while the rows are filled and is turned back on before the
                ' dialog is shown.
                frmSerials.flxSerialNumbers.Redraw = False
                Dim oSaved As clSerialNumbers = .Rows(Row).UserData
                ' A new line gets one row per unit (one row per bin for lot-per-bin entry or a
                ' dimensional line); a line with saved numbers shows them, plus blank rows for
                ' units not yet numbered.
                Dim intSaved As Integer = If(oSaved Is Nothing, 0, oSaved.Count)
                Dim intNew As Integer
                If oSaved Is Nothing Then
                    ' For example, a new serial line of 5 units gives 5 rows. A lot line
                    ' (`intTranType` 1) with 2 bins gives 2 rows, and with no bins Math.Max still
                    ' gives 1 row. CInt rounds half to even, so 2.5 units gives 2 rows.
                    intNew = If(intTranType = 1 Or rwIsDimensional, Math.Max(1, CurrentListBin.Count), CInt(decStockQty))
                Else
                    Dim decAssigned As Decimal = 0
                    For i As Integer = 1 To oSaved.Count
                        decAssigned += oSaved.Item(i - 1).Quantity
                    Next
                    ' For example, stock 5 with three saved serials of quantity 1 gives 2 blank
                    ' rows; a lot line gives 1 blank row; a dimensional line or a fully assigned
                    ' line gives none.
                    intNew = If(decStockQty > decAssigned And Not rwIsDimensional, If(intTranType = 1, 1, CInt(decStockQty) - intSaved), 0)
                End If
                ' Math.Max keeps the count from dropping below the saved rows when `intNew` comes
                ' out negative.
                frmSerials.flxSerialNumbers.Rows.Count = intSaved + Math.Max(intNew, 0) + 1 'first row is header
                For i As Integer = 1 To frmSerials.flxSerialNumbers.Rows.Count - 1
                    frmSerials.flxSerialNumbers.Item(i, 1) = CStr(.Item(Row, 3))
                    frmSerials.flxSerialNumbers.Item(i, 5) = CStr(.Item(Row, 40))
                    If i <= intSaved Then
                        Dim oSN As clSerialNumber = oSaved.Item(i - 1)
                        If oSN.LastDoc IsNot Nothing AndAlso oSN.LastDoc.Length > 0 Then
                            frmSerials.flxSerialNumbers.Item(i, 0) = oSN.LastDoc
                            frmSerials.flxSerialNumbers.Item(i, 11) = oSN.LastStatus
                        End If
                        frmSerials.flxSerialNumbers.Item(i, 2) = oSN.Bin
                        frmSerials.flxSerialNumbers.Item(i, 3) = oSN.SerialNumber
                        frmSerials.flxSerialNumbers.Item(i, 4) = oSN.Quantity
                        ' Columns 8, 9 and 10 keep the loaded number, quantity and expiry, which
                        ' the OK path compares against to detect edits. Without expiry tracking
                        ' the date is just Now.
                        frmSerials.flxSerialNumbers.Item(i, 7) = If(blnExpiryDate, oSN.ExpiryDate, Now)
                        frmSerials.flxSerialNumbers.Item(i, 8) = oSN.SerialNumber
                        frmSerials.flxSerialNumbers.Item(i, 9) = oSN.Quantity
                        frmSerials.flxSerialNumbers.Item(i, 10) = frmSerials.flxSerialNumbers.Item(i, 7)
                        frmSerials.flxSerialNumbers.Item(i, 12) = oSN.SerialLotType
                        frmSerials.flxSerialNumbers.Item(i, 13) = oSN.LineNumber
                        frmSerials.flxSerialNumbers.Item(i, 17) = oSN.BinID
                        If oSN.DimensionExists Then frmSerials.flxSerialNumbers.Item(i, 15) = oSN.Dimension
                    Else
                        ' Blank rows get a bin code only for a single bin, and bin id "0"
                        ' otherwise. Their quantity is 0 for lot or dimensional entry (to be typed
                        ' in) and 1 per serial. Column 13 carries the grid row as the line number.
                        frmSerials.flxSerialNumbers.Item(i, 2) = If(blnOneBin, CStr(.Item(Row, 5)), "")
                        frmSerials.flxSerialNumbers.Item(i, 3) = ""
                        frmSerials.flxSerialNumbers.Item(i, 4) = If(intTranType = 1 Or rwIsDimensional, 0D, 1D)
                        ' The default expiry is worked out from the document date and the serial
                        ' type's `intDaysExpire`.
                        frmSerials.flxSerialNumbers.Item(i, 7) = If(blnExpiryDate, clInvLotNumber.GetDefaultExpiryDate(dtpDocDate.Value, intDaysExpire), Now)
                        frmSerials.flxSerialNumbers.Item(i, 8) = ""
                        frmSerials.flxSerialNumbers.Item(i, 9) = 0D
                        frmSerials.flxSerialNumbers.Item(i, 10) = Now
                        frmSerials.flxSerialNumbers.Item(i, 12) = intTranType
                        frmSerials.flxSerialNumbers.Item(i, 13) = Row
                        frmSerials.flxSerialNumbers.Item(i, 17) = If(blnOneBin, strBinId, "0")
                    End If
                Next
                ' A new line drawn from several bins: each bin fills as many rows as it issues
                ' (one row per bin for lot-per-bin entry or a dimensional line).
                If oSaved Is Nothing AndAlso Not blnOneBin Then
                    ' `r` walks the dialog rows in bin order. For example, bins issuing 2 and 1
                    ' with `decCF` 1 fill rows 1–2 with the first bin and row 3 with the second.
                    Dim r As Integer = 1
                    For Each oBin As InvBinExt In CurrentListBin
                        Dim intRows As Integer = If(intTranType = 1 Or rwIsDimensional, 1, CInt(oBin.decIssueQty * decCF))
                        For k As Integer = 1 To intRows
                            ' This stops when the bins issue more rows than the grid holds; later
                            ' bins meet the same bound and write nothing.
                            If r > frmSerials.flxSerialNumbers.Rows.Count - 1 Then Exit For
                            frmSerials.flxSerialNumbers.Item(r, 2) = oBin.strBinCode
                            frmSerials.flxSerialNumbers.Item(r, 17) = CStr(oBin.lngBinId)
                            r += 1
                        Next
                    Next
                End If
                frmSerials.flxSerialNumbers.Redraw = True
                If frmSerials.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' `blnSNLotCancelled` is cleared on OK and set on cancel, so it always
                    ' reflects the last dialog's outcome.
                    blnSNLotCancelled = False
                    Dim decAssigned As Decimal = 0
                    Dim oSerialNumbers As New clSerialNumbers
                    For i As Integer = 1 To frmSerials.flxSerialNumbers.Rows.Count - 1
                        ' Every dialog row, numbered or blank, becomes a clSerialNumber, and
                        ' column 4 of each row is added to the assigned total.
                        decAssigned += CDec(frmSerials.flxSerialNumbers.Item(i, 4))
                        Dim oSerialNumber As New clSerialNumber
                        If frmSerials.flxSerialNumbers.Item(i, 0) IsNot Nothing Then
                            oSerialNumber.LastDoc = frmSerials.flxSerialNumbers.Item(i, 0)
                            oSerialNumber.LastStatus = frmSerials.flxSerialNumbers.Item(i, 11)
                        End If
                        oSerialNumber.SerialNumber = frmSerials.flxSerialNumbers.Item(i, 3)
                        oSerialNumber.Bin = frmSerials.flxSerialNumbers.Item(i, 2)
                        oSerialNumber.BinID = frmSerials.flxSerialNumbers.Item(i, 17)
                        oSerialNumber.Location = frmSerials.flxSerialNumbers.Item(i, 1)
                        oSerialNumber.Quantity = frmSerials.flxSerialNumbers.Item(i, 4)
                        oSerialNumber.Unit = frmSerials.flxSerialNumbers.Item(i, 5)
                        oSerialNumber.ExpiryDateExists = blnExpiryDate
                        oSerialNumber.ExpiryDate = frmSerials.flxSerialNumbers.Item(i, 7)
                        oSerialNumber.SerialLotType = frmSerials.flxSerialNumbers.Item(i, 12)
                        oSerialNumber.LineNumber = frmSerials.flxSerialNumbers.Item(i, 13)
                        oSerialNumber.DimensionExists = rwIsDimensional
                        oSerialNumber.Dimension = frmSerials.flxSerialNumbers.Item(i, 15)
                        ' A loaded number that was changed keeps its old values.
                        If CStr(frmSerials.flxSerialNumbers.Item(i, 8)).Length > 0 And StrComp(frmSerials.flxSerialNumbers.Item(i, 3), frmSerials.flxSerialNumbers.Item(i, 8), CompareMethod.Text) <> 0 Then
                            oSerialNumber.OldSerialNumber = frmSerials.flxSerialNumbers.Item(i, 8)
                            oSerialNumber.OldQuantity = CType(frmSerials.flxSerialNumbers.Item(i, 9), String)
                            oSerialNumber.OldExpiryDate = frmSerials.flxSerialNumbers.Item(i, 10)
                        Else
                            oSerialNumber.OldSerialNumber = ""
                            oSerialNumber.OldQuantity = 0
                            oSerialNumber.OldExpiryDate = Now
                        End If
                        oSerialNumber.InvSerialType = strInvSerialType
                        oSerialNumbers.Add(oSerialNumber)
                    Next
                    ' The row's previous clSerialNumbers is replaced as a whole, not merged.
                    .Rows(Row).UserData = oSerialNumbers
                    .Item(Row, 42) = "Assigned"
                    If decStockQty <> decAssigned Then
                        ' Because `decStockQty` was taken as absolute, the sign is restored from
                        ' column 39. For example, 4 units assigned with `decCF` 2 on a negative
                        ' line gives -2.
                        .Item(Row, 4) = Math.Round(decAssigned / decCF, 4) * If(CDec(Val(.Item(Row, 39))) < 0, -1, 1)
                        FlxAfterEdit(4, Row, True, True)
                    End If
                Else
                    blnSNLotCancelled = True
                    ' Cancelling on a line with nothing saved returns False and leaves the row
                    ' unassigned.
                    If oSaved Is Nothing Then Return False
                    Dim decAssigned As Decimal = 0
                    For i As Integer = 1 To oSaved.Count
                        ' On cancel, each saved serial counts as 1 whatever its stored quantity,
                        ' while lot and dimensional rows count their quantity; three saved serials
                        ' therefore total 3.
                        decAssigned += If(intTranType = 1 Or rwIsDimensional, oSaved.Item(i - 1).Quantity, 1D)
                    Next
                    If decStockQty <> decAssigned Then
                        .Item(Row, 4) = Math.Round(decAssigned / decCF, 4) * If(CDec(Val(.Item(Row, 39))) < 0, -1, 1)
                        FlxAfterEdit(4, Row, True, True)
                    End If
                End If
                ' This flag is set on both the OK path and the cancel-with-saved-numbers path.
                blnSerialNumberAssigned = True
                Return True
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Any error is shown to the user and the method reports False.
                Return False
            Finally
                ' Closing sits in its own Try so that a failure while closing cannot replace the
                ' method's result or the error already shown.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End With
    End Function

End Class
End Namespace
