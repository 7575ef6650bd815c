' Fills and recalculates a row of the flxAssembly grid after one of its cells is edited, then
' refreshes the totals. Editing column 0 looks the item up by part number or either barcode and
' fills the description, the serial flags, the location, the stock figures and the unit cost.
' Editing column 2 re-reads stock and cost for the new location. Column 6 tidies the quantity and
' checks it against the assigned serial/lot quantities, while columns 9 and 10 keep unit and
' extended cost in step. Each lookup opens the shared connection cn and closes it again in a
' Finally block.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    Friend Function FlxAfterEditAssembly(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean

        'flxAssembly AfterEdit Handler

        strAutoSearch = ""

        ' This check sits outside the Try, so a form that is closing skips even the CalcTotals
        ' call in the outer Finally.
        If Me.Tag = "Closing" Then
            Exit Function
        End If

        Try

            ' The row is cleared first so that values left from the previous item cannot survive.
            ' Column 16 and intAssembledRowId both record the row index.
            If Col = 0 Then

                Dim strPartNumber As String = flxAssembly(Row, 0)

                flxAssembly.Rows(Row).Clear(ClearFlags.Content)

                intAssembledRowId = Row

                flxAssembly(Row, 16) = Row

                ' An empty part number leaves the row blank. The totals are recalculated here and
                ' again by the outer Finally.
                If Len(strPartNumber) = 0 Then

                    CalcTotals()

                    Exit Function

                Else

                    Try

                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If

                        Dim decUnitPrice As Decimal = 0
                        Dim strBOMPartNumber As String = ""

                        ' Only active rows with intType 1 and bitOtherCmp 0 match. The same typed
                        ' text is tested against strPartNumber, strBarCode and strBarCode2.
                        Dim SQRbom As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, " &
                                                    "tblInv.decBuyToStock, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitDimensionExist,0), " &
                                                    "ISNULL(tblInvSerialTypes.bitMethod,0) " &
                                                    "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                    "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode)" &
                                                    " AND tblInv.intType = 1 AND tblInv.bitOtherCmp = 0 AND tblInv.bitInactive = 0", cn)

                        SQRbom.Parameters.AddWithValue("@SQPart", strPartNumber)
                        SQRbom.Parameters.AddWithValue("@SQBarCode", strPartNumber)

                        ' SingleRow means only the first match is read when several items share a
                        ' code.
                        Using SQRDRbom As SqlDataReader = SQRbom.ExecuteReader(CommandBehavior.SingleRow)

                            If SQRDRbom.HasRows = True Then

                                SQRDRbom.Read()

                                ' The real part number is written back to column 0, so a scanned
                                ' barcode is replaced by the part it belongs to.
                                strBOMPartNumber = SQRDRbom(0)

                                flxAssembly(Row, 0) = strBOMPartNumber
                                flxAssembly(Row, 3) = 0D
                                flxAssembly(Row, 6) = 1D
                                flxAssembly(Row, 18) = 1D
                                flxAssembly(Row, 1) = CStr(SQRDRbom(1))

                                ' Column 12 is set true only when both bitInvSerialType and
                                ' bitMethod are set. Only then is the row marked "Unassigned" for
                                ' serial entry.
                                If CBool(SQRDRbom(4)) And CBool(SQRDRbom(6)) Then
                                    flxAssembly(Row, 11) = "Unassigned"
                                    flxAssembly(Row, 12) = CBool(SQRDRbom(4))
                                Else
                                    flxAssembly(Row, 12) = False
                                End If

                                flxAssembly(Row, 15) = CBool(SQRDRbom(5))

                                ' This is the catalogue unit cost: last purchase price divided by
                                ' the buy-to-stock factor, to 4 places. For example, 12.50 / 10
                                ' gives 1.2500.
                                decUnitPrice = Math.Round(CDec(SQRDRbom(2)) / CDec(SQRDRbom(3)), 4)

                                SQRDRbom.Close()

                                flxAssembly(Row, 2) = FetchInvLocation(strBOMPartNumber)
                                flxAssembly(Row, 19) = flxAssembly(Row, 2)

                            Else

                                ' When no item matches, the row is cleared and reselected. The
                                ' typed text goes into strAutoSearch so the search opened through
                                ' the cell button can start from it.
                                SQRDRbom.Close()

                                Beep()
                                flxAssembly.Rows(Row).Clear(ClearFlags.Content)
                                flxAssembly.Select(Row, flxAssembly.Cols(0).Index, True)

                                Dim args As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                                strAutoSearch = strPartNumber
                                flxAssembly_CellButtonClick(Nothing, args)
                                Exit Function

                            End If

                        End Using

                        ' Drops any serial list that was stored for the item the row held before.
                        flxAssembly.Rows(Row).UserData = Nothing

                        Dim SQRperExt As New SqlCommand("SELECT decValue, decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)

                        SQRperExt.Parameters.AddWithValue("@SQPart", strBOMPartNumber).SqlDbType = SqlDbType.NVarChar
                        SQRperExt.Parameters.AddWithValue("@SQLoc", CStr(flxAssembly(Row, 2))).SqlDbType = SqlDbType.NVarChar

                        Using SQRDRperExt As SqlDataReader = SQRperExt.ExecuteReader(CommandBehavior.SingleRow) ' Create the DataReader object to read the SQL results

                            SQRDRperExt.Read()
                            Dim decHoldOnHand As Decimal = CDec(SQRDRperExt(1))

                            ' With no positive on-hand stock, the catalogue unit cost from above
                            ' is used. Otherwise the average is value / on hand, for example 250 /
                            ' 40 = 6.2500.
                            If decHoldOnHand <= 0 Then
                                flxAssembly(Row, 9) = decUnitPrice
                            Else
                                flxAssembly(Row, 9) = Math.Round(CDec(SQRDRperExt(0)) / decHoldOnHand, 4)
                            End If

                            flxAssembly(Row, 4) = decHoldOnHand
                            flxAssembly(Row, 5) = CDec(SQRDRperExt(2))

                            SQRDRperExt.Close()

                        End Using

                        ' Column 8 is on hand plus the quantity being assembled, for example 40 +
                        ' 1 = 41.
                        flxAssembly(Row, 8) = CDec((flxAssembly(Row, 4) + flxAssembly(Row, 6)))
                        flxAssembly(Row, 10) = flxAssembly(Row, 9)

                        getAllBinItems(flxAssembly(Row, 0), flxAssembly(Row, 2), Row, "Assembled")
                        ' Removes the entries in listInvBinExtAssembledRowId that match this part
                        ' and location.
                        listInvBinExtAssembledRowId.RemoveAll(Function(obj) obj.strPartNumber = strBOMPartNumber And obj.strLocName = flxAssembly(Row, 2))
                        CheckQuantityAvailable(Row, GridType.AssembledItem)

                        If flxAssembly(Row, 15) Then
                            RefreshSerialNumbersAssembly(Row)
                        End If

                        ValidateGridAddNewIfNeeded()

                    Catch ex As Exception

                        ' Rethrown to the outer handler, which shows the error and clears the row.
                        ' The Finally below still closes the connection and ignores any failure
                        ' while closing.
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

            End If

            If Col = 2 Then ' Location

                Try

                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' Unlike the column 0 path, the fallback cost here comes from a subquery
                    ' rounded to 2 places. It becomes 0 when the part has no tblInv row.
                    Dim SQRper As New SqlCommand("SELECT decValue, decOnHand, ISNULL((SELECT ROUND((decLastPPUnit / decBuyToStock),2) FROM tblInv " &
                                                 "WHERE strPartNumber = @SQPart),0), decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND " &
                                                 "strLocName = @SQLoc", cn)

                    SQRper.Parameters.AddWithValue("@SQPart", CStr(flxAssembly(Row, 0))).SqlDbType = SqlDbType.NVarChar
                    SQRper.Parameters.AddWithValue("@SQLoc", CStr(flxAssembly(Row, 2))).SqlDbType = SqlDbType.NVarChar

                    Using SQRDRper As SqlDataReader = SQRper.ExecuteReader(CommandBehavior.SingleRow) ' Create the DataReader object to read the SQL results

                        SQRDRper.Read()

                        Dim decHoldOnHand As Decimal = CDec(SQRDRper(1))

                        If decHoldOnHand <= 0 Then
                            flxAssembly(Row, 9) = CDec(SQRDRper(2))
                        Else
                            flxAssembly(Row, 9) = Math.Round(CDec(SQRDRper(0)) / decHoldOnHand, 4)
                        End If

                        flxAssembly(Row, 4) = decHoldOnHand
                        flxAssembly(Row, 5) = CDec(SQRDRper(3))

                        SQRDRper.Close()

                    End Using

                    flxAssembly(Row, 8) = CDec((flxAssembly(Row, 4) + flxAssembly(Row, 6)))
                    flxAssembly(Row, 10) = flxAssembly(Row, 9)

                    getAllBinItems(flxAssembly(Row, 0), flxAssembly(Row, 2), Row, "Assembled")
                    CheckQuantityAvailable(Row, GridType.AssembledItem)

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

            ' The quantity is forced positive and non-zero. 0 becomes 1, and -2.5 becomes 2.5,
            ' before rounding to 4 places.
            If Col = 6 Then

                If CDec(flxAssembly(Row, 6)) = 0 Then
                    flxAssembly(Row, 6) = 1D
                End If

                If CDec(flxAssembly(Row, 6)) < 0 Then
                    flxAssembly(Row, 6) = CDec(flxAssembly(Row, 6)) * -1
                End If

                flxAssembly(Row, 6) = Math.Round(CDec(flxAssembly(Row, 6)), 4)

                ' Column 18 follows the quantity only for rows with both column 12 and column 15
                ' set.
                If CBool(flxAssembly(Row, 12)) And CBool(flxAssembly(Row, 15)) Then
                    flxAssembly(Row, 18) = Math.Round(CDec(flxAssembly(Row, 6)), 4)
                End If

                CheckQuantityAvailable(Row, GridType.AssembledItem)

                ' blnCancelAssign lets callers change the quantity without the serial/lot check.
                If Not blnCancelAssign And CBool(flxAssembly(Row, 12)) Then

                    Dim list As clSerialNumbers = CType(flxAssembly.Rows(Row).UserData, clSerialNumbers)

                    If Not list Is Nothing Then

                        Dim decNotOwnedSerial As Decimal = 0

                        ' The serial list is 0-based, so i - 1 walks every entry and adds up its
                        ' quantity.
                        For i As Integer = 1 To list.Count
                            decNotOwnedSerial += list(i - 1).Quantity
                        Next

                        ' The user is warned only when serials already carry quantity and the new
                        ' quantity differs from their sum. The serial editor then reopens. If
                        ' nothing is changed there, the messages say the original quantity will be
                        ' shown.
                        If Not blnSerialLot And decNotOwnedSerial > 0 And CDec(flxAssembly(Row, Col)) <> decNotOwnedSerial Then

                            If CDec(flxAssembly(Row, Col)) > decNotOwnedSerial Then

                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine & vbNewLine & _
                                                "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, _
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            ElseIf CDec(flxAssembly(Row, Col)) < decNotOwnedSerial Then

                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine & vbNewLine & _
                                               "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, _
                                               MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            End If

                            RefreshSerialNumbersAssembly(Row)

                        End If

                    Else

                        ' With no stored list yet, the serial editor opens straight away.
                        RefreshSerialNumbersAssembly(Row)

                    End If

                End If

                ' Recomputed because the quantity may have been normalised above.
                flxAssembly(Row, 8) = CDec((flxAssembly(Row, 4) + flxAssembly(Row, 6)))

            End If

            If Col = 9 Then
                ' A negative cost is made positive; zero stays zero.
                If CDec(flxAssembly(Row, 9)) <= 0 Then
                    flxAssembly(Row, 9) = CDec(flxAssembly(Row, 9)) * -1
                End If
            End If

            If Col = 10 Then
                If CDec(flxAssembly(Row, 10)) <= 0 Then
                    flxAssembly(Row, 10) = CDec(flxAssembly(Row, 10)) * -1
                End If
                ' Unit cost is taken back from the extended cost, for example 100 / 8 = 12.5000.
                ' If the division fails, such as on a zero quantity, the unit cost becomes 0.
                Try
                    flxAssembly(Row, 9) = Math.Round(CDec(flxAssembly(Row, 10)) / CDec(flxAssembly(Row, 6)), 4)
                Catch ex As Exception
                    flxAssembly(Row, 9) = 0D
                End Try
            End If

            ' For every column except 10, the extended cost is quantity × unit cost to 2 places.
            ' For example, 3 × 1.3333 = 3.9999, which rounds to 4.00.
            If Col <> 10 Then
                flxAssembly(Row, 10) = Math.Round(CDec(flxAssembly(Row, 6)) * CDec(flxAssembly(Row, 9)), 2)
            End If

            ' Bin items and availability are read again after the cost columns are settled for the
            ' new location.
            If Col = 2 Then
                getAllBinItems(flxAssembly(Row, 0), flxAssembly(Row, 2), Row, "Assembled")
                CheckQuantityAvailable(Row, GridType.AssembledItem)
            End If

        Catch ex As Exception
            ' On any failure the row is emptied and the quantity column is selected.
            ErrorDialog.Show(ex, Me, False)
            flxAssembly.Rows(Row).Clear(ClearFlags.Content)
            flxAssembly.Select(Row, flxAssembly.Cols(6).Index, True)
        Finally
            ' Runs on every exit inside the Try, including the early Exit Function calls.
            CalcTotals()
        End Try

    End Function

#Region "Functions"

    ''' <summary>
    ''' Collects the serial numbers stored on every row holding the same part as Row, Row itself
    ''' included. Only rows with column 12 set and a serial list in UserData are read, and
    ''' duplicates are kept.
    ''' </summary>
    Private Function GetCreatedSerialNumbers(ByVal Row As Integer) As List(Of String)

        Dim listSerial As New List(Of String)

        Dim strBOMPartNumber As String = flxAssembly(Row, 0)

        ' The loop starts at 1 because row 0 is the grid's header row.
        For i = 1 To flxAssembly.Rows.Count - 1

            If strBOMPartNumber = flxAssembly(i, 0) Then

                If flxAssembly(i, 12) = True Then

                    If Not IsNothing(flxAssembly.Rows(i).UserData) Then

                        Dim list As clSerialNumbers = CType(flxAssembly.Rows(i).UserData, clSerialNumbers)

                        For x As Integer = 0 To list.Count - 1
                            listSerial.Add(list(x).SerialNumber)
                        Next

                    End If

                End If

            End If

        Next

        Return listSerial

    End Function

#End Region

End Class
End Namespace
