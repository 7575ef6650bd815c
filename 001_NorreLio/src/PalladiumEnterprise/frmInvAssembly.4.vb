' Recalculates one row of the assembly component grid after a cell edit, and branches on the
' edited column. A part-number edit looks the item up by part number or either barcode and fills
' the description, serial flags, default quantity and location. It then reads stock at that
' location to work out unit cost, on hand, available and on hand less quantity. Location,
' quantity, unit price and extended price edits each refresh the cells that depend on them, and a
' quantity edit also checks the row's serial/lot list kept in the row's UserData. Database steps
' open the shared connection cn and close it in a Finally block; any error shows a dialog and
' clears the row, and CalcTotals runs on every exit after the Closing check.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    Friend Function FlxAfterEditComponents(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False) As Boolean
        ' The auto-search text is reset on every call, so only the not-found branch below passes
        ' typed text on to the cell-button lookup.
        strAutoSearch = ""
        ' This exits before the Try, so no recalculation or CalcTotals happens while the form is
        ' closing.
        If Tag = "Closing" Then Exit Function
        Try
            'PARTNUMBER
            If Col = 0 Then
                ' The typed value is captured before the row is cleared, because the clear below
                ' wipes column 0 as well.
                Dim strPartNumberComponentPrevious As String = CStr(flxComponent(Row, 0))

                flxComponent.Rows(Row).Clear(ClearFlags.Content)
                ' The row index is stored in column 16 and later used as the row key when bin
                ' items are loaded for this component.
                intComponentRowId = Row
                flxComponent(Row, 16) = intComponentRowId

                ' An emptied part-number cell leaves a blank row; the outer Finally still runs
                ' CalcTotals after this exit.
                If Len(strPartNumberComponentPrevious) = 0 Then
                    CalcTotals()
                    Exit Function
                End If

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim decPricePerSerialisable As Decimal = 0
                    Dim strPartNumberComponent As String = ""

                    ' One query matches the typed text against the part number or either barcode,
                    ' and only active rows with intType 1 and bitOtherCmp 0 qualify.
                    Dim cmd As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitDimensionExist,0), ISNULL(tblInvSerialTypes.bitMethod,0) " _
                                 & "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                                 & "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND tblInv.intType = 1 AND tblInv.bitOtherCmp = 0 AND tblInv.bitInactive = 0", cn)
                    cmd.Parameters.AddWithValue("@SQPart", strPartNumberComponentPrevious)
                    cmd.Parameters.AddWithValue("@SQBarCode", strPartNumberComponentPrevious)
                    Using rstInvPart As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        If rstInvPart.HasRows Then
                            rstInvPart.Read()
                            strPartNumberComponent = CStr(rstInvPart.Item(0))
                            flxComponent(Row, 0) = strPartNumberComponent
                            flxComponent(Row, 3) = 0D
                            flxComponent(Row, 6) = 1D
                            flxComponent(Row, 18) = 1D
                            flxComponent(Row, 1) = CStr(rstInvPart.Item(1))
                            ' A row is flagged for serial/lot assignment only when both the
                            ' serial-type bit and the serial type's method bit are set; otherwise
                            ' column 12 is False.
                            If CBool(rstInvPart.Item(4)) And CBool(rstInvPart.Item(6)) Then
                                flxComponent(Row, 11) = "Unassigned"
                                flxComponent(Row, 12) = CBool(rstInvPart.Item(4))
                            Else
                                flxComponent(Row, 12) = False
                            End If
                            flxComponent(Row, 15) = CBool(rstInvPart.Item(5))
                            ' This is the fallback unit cost: last purchase price divided by
                            ' buy-to-stock, rounded to 4 places. A buy-to-stock of zero throws
                            ' here, and the outer Catch then clears the row.
                            decPricePerSerialisable = Math.Round(CDec(rstInvPart.Item(2)) / CDec(rstInvPart.Item(3)), 4)
                            ' The reader is closed before FetchInvLocation runs, so it no longer
                            ' holds cn while that call executes.
                            rstInvPart.Close()
                            flxComponent(Row, 2) = FetchInvLocation(strPartNumberComponent)
                            flxComponent(Row, 19) = flxComponent(Row, 2)
                        Else
                            rstInvPart.Close()
                            Beep()
                            flxComponent.Rows(Row).Clear(ClearFlags.Content)
                            flxComponent.Select(Row, flxComponent.Cols(0).Index, True)

                            ' For an unknown part, the typed text becomes strAutoSearch and the
                            ' cell-button handler is called to open the lookup. The function
                            ' exits, and the Finally blocks close cn and recalculate totals.
                            Dim e As New RowColEventArgs(Row, Col)
                            strAutoSearch = strPartNumberComponentPrevious
                            flxComponent_CellButtonClick(Nothing, e)
                            Exit Function
                        End If
                    End Using

                    ' Any serial/lot list left from the previous part is dropped.
                    flxComponent.Rows(Row).UserData = Nothing

                    'Inv Ext
                    Dim cmdExt As New SqlCommand("SELECT decValue, decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    With cmdExt
                        .Parameters.AddWithValue("@SQPart", strPartNumberComponent).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQLoc", CStr(flxComponent(Row, 2))).SqlDbType = SqlDbType.NVarChar
                    End With

                    Using rstInvPartExt As SqlDataReader = cmdExt.ExecuteReader(CommandBehavior.SingleRow)
                        ' Read is not checked, so if no stock row exists for this part and
                        ' location, Item throws and the outer Catch clears the row.
                        rstInvPartExt.Read()
                        Dim decOnHand As Decimal = CDec(rstInvPartExt.Item(1))
                        ' Unit cost is value divided by on hand when stock exists, for example 250
                        ' / 40 = 6.25. With zero or negative on hand it falls back to the
                        ' purchase-price figure computed above.
                        If decOnHand <= 0 Then
                            flxComponent(Row, 9) = decPricePerSerialisable
                        Else
                            flxComponent(Row, 9) = Math.Round(CDec(rstInvPartExt.Item(0)) / decOnHand, 4)
                        End If
                        flxComponent(Row, 4) = decOnHand
                        flxComponent(Row, 5) = CDec(rstInvPartExt.Item(2))
                        rstInvPartExt.Close()
                    End Using

                    ' This is on hand minus the entered quantity; for example, 5 on hand with the
                    ' default quantity 1 gives 4.
                    flxComponent(Row, 8) = CDec(flxComponent(Row, 4) - flxComponent(Row, 6))
                    flxComponent(Row, 10) = flxComponent(Row, 9)

                    ' Bin entries for this row are removed before reloading, so a changed part
                    ' does not keep the old part's bins.
                    listInvBinExtComponentRowId.RemoveAll(Function(item) item.RowId = Row)
                    getAllBinItems(CStr(flxComponent(Row, 0)), CStr(flxComponent(Row, 2)), CInt(flxComponent(Row, 16)), "Component")
                    CheckQuantityAvailable(Row, GridType.AssemblyComponent)
                    If CBool(flxComponent(Row, 15)) Then RefreshSerialNumbersComponents(Row)
                    ValidateGridAddNewIfNeeded()
                Catch ex As Exception
                    ' The error is rethrown to the outer Catch after the Finally below has closed
                    ' the connection.
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If

            'LOC
            If Col = 2 Then
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Here the fallback cost is computed in SQL, rounded to 2 places, with ISNULL
                    ' giving 0 when the part has no tblInv row.
                    Dim cmdExt As New SqlCommand("SELECT decValue, decOnHand, ISNULL((SELECT ROUND((decLastPPUnit / decBuyToStock),2) FROM tblInv WHERE strPartNumber = @SQPart),0), decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    With cmdExt
                        .Parameters.AddWithValue("@SQPart", flxComponent(Row, 0)).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQLoc", CStr(flxComponent(Row, 2))).SqlDbType = SqlDbType.NVarChar
                    End With

                    Using rstInvPartExt As SqlDataReader = cmdExt.ExecuteReader(CommandBehavior.SingleRow)
                        rstInvPartExt.Read()
                        Dim decOnHand As Decimal = CDec(rstInvPartExt.Item(1))
                        If decOnHand <= 0 Then
                            flxComponent(Row, 9) = CDec(rstInvPartExt.Item(2))
                        Else
                            flxComponent(Row, 9) = Math.Round(CDec(rstInvPartExt.Item(0)) / decOnHand, 4)
                        End If
                        flxComponent(Row, 4) = decOnHand
                        flxComponent(Row, 5) = CDec(rstInvPartExt.Item(3))
                        rstInvPartExt.Close()
                    End Using

                    flxComponent(Row, 8) = CDec(flxComponent(Row, 4) - flxComponent(Row, 6))
                    flxComponent(Row, 10) = flxComponent(Row, 9)

                    getAllBinItems(CStr(flxComponent(Row, 0)), CStr(flxComponent(Row, 2)), Row, "Component")
                    CheckQuantityAvailable(Row, GridType.AssemblyComponent)
                Catch ex As Exception
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If

            'QUANTITY
            If Col = 6 Then
                ' Quantity is forced positive: 0 becomes 1 and −3 becomes 3, and then it is
                ' rounded to 4 places.
                If CDec(flxComponent(Row, 6)) = 0 Then flxComponent(Row, 6) = 1D
                If CDec(flxComponent(Row, 6)) < 0 Then flxComponent(Row, 6) = CDec(flxComponent(Row, 6)) * -1
                'Negate
                flxComponent(Row, 6) = Math.Round(CDec(flxComponent(Row, 6)), 4)
                ' Column 18 follows the quantity only for rows flagged both for serial assignment
                ' and in column 15.
                If CBool(flxComponent(Row, 12)) And CBool(flxComponent(Row, 15)) Then
                    flxComponent(Row, 18) = Math.Round(CDec(flxComponent(Row, 6)), 4)
                End If

                CheckQuantityAvailable(Row, GridType.AssemblyComponent)

                If Not blnCancelAssign And CBool(flxComponent(Row, 12)) Then
                    'SERIAL/LOTS
                    Dim SerArray As clSerialNumbers = flxComponent.Rows(Row).UserData
                    If SerArray IsNot Nothing Then
                        Dim decSerArray As Decimal = 0
                        ' The serial/lot list is indexed from zero, so i − 1 walks every entry and
                        ' sums their quantities.
                        For i As Integer = 1 To SerArray.Count
                            decSerArray += SerArray(i - 1).Quantity
                        Next
                        ' A mismatch warns only when the call is not from serial/lot handling and
                        ' some quantity is already assigned. For example, quantity 5 against
                        ' serials summing to 3 gives the "increased" warning before the serial
                        ' list is refreshed.
                        If Not blnSerialLot And decSerArray > 0 And CDec(flxComponent(Row, Col)) <> decSerArray Then
                            If CDec(flxComponent(Row, Col)) > decSerArray Then
                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ElseIf CDec(flxComponent(Row, Col)) < decSerArray Then
                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            RefreshSerialNumbersComponents(Row)
                        End If
                    Else
                        RefreshSerialNumbersComponents(Row)
                    End If
                End If

                flxComponent(Row, 8) = CDec(flxComponent(Row, 4) - flxComponent(Row, 6))
            End If

            ' A unit price at or below zero is negated, so −2 becomes 2 and 0 stays 0.
            If Col = 9 Then
                'UNIT PRICE
                If CDec(flxComponent(Row, 9)) <= 0 Then flxComponent(Row, 9) = CDec(flxComponent(Row, 9)) * -1
            End If

            If Col = 10 Then
                'EXT PRICE
                If CDec(flxComponent(Row, 10)) <= 0 Then flxComponent(Row, 10) = CDec(flxComponent(Row, 10)) * -1
                Try
                    ' Unit price is worked back from the extended price, for example 10 / 3 =
                    ' 3.3333. A zero quantity throws DivideByZeroException, which is caught and
                    ' sets the price to 0.
                    flxComponent(Row, 9) = Math.Round(CDec(flxComponent(Row, 10)) / CDec(flxComponent(Row, 6)), 4)
                Catch exx As Exception
                    flxComponent(Row, 9) = 0D
                End Try
            End If

            ' Every column except extended price recomputes it as quantity × unit price to 2
            ' places, for example 3 × 3.3333 = 9.9999, which becomes 10.00.
            If Col <> 10 Then flxComponent(Row, 10) = Math.Round(CDec(flxComponent(Row, 6)) * CDec(flxComponent(Row, 9)), 2)
        Catch ex As Exception
            ' On any failure the row is cleared and the quantity cell is selected, and totals are
            ' still recalculated in Finally.
            ErrorDialog.Show(ex, Me, False)
            flxComponent.Rows(Row).Clear(ClearFlags.Content)
            flxComponent.Select(Row, flxComponent.Cols(6).Index, True)
        Finally
            CalcTotals()
        End Try
    End Function

End Class
End Namespace
