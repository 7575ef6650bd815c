' Sets a stock item's opening quantity and value at one location to the given figures, inside the
' caller's SQL transaction. The single method reads the location's current figures, validates the
' change, then moves the master row and the location row by the gap between the requested and
' current opening figures. When bins exist for the part and location, a default bin must be among
' them. If that bin has a row for the part, its opening figures are set outright. The master and
' location rows are then shifted again so that the location's opening figures match the sum over
' its bins. Finally, a zero last unit price on the master row is filled in from value over
' on-hand.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class clInvOpenBal

    Dim TRANS As SqlTransaction = Nothing

    ''' <summary>
    ''' The stored transaction is attached to every command below, so all reads and writes join the
    ''' caller's unit of work. This class never commits or rolls it back.
    ''' </summary>
    Friend Sub New(ByRef ActiveTrans As SqlTransaction)
        TRANS = ActiveTrans
    End Sub

    ''' <summary>
    ''' Quantity and Value are the absolute opening figures wanted, not deltas. A call with the
    ''' current figures changes nothing, and increases and decreases take the same path.
    ''' </summary>
    Friend Sub DoOpenBalance(ByVal PartNumber As String, ByVal Location As String, ByVal Quantity As Decimal, ByVal Value As Decimal, ByVal BinCode As String)
        '------------------------------------------------------------
        'Do Opening Balance Adjustments
        '------------------------------------------------------------
        'Handles Either increases or decreases to Opening Balance
        '------------------------------------------------------------
        If mSystemVariables.PL_HistoryOn = False Then
            Throw New Palladium.Common.Settings.InvalidUserOperationException("Adjustments to inventory opening balances can only be done while history is turned on.")
        End If
        ' Only the requested value is checked here. A negative Quantity is not rejected at this
        ' point, only by the later rule on the resulting quantity.
        If Value < 0 Then
            Throw New Palladium.Common.Settings.InvalidUserOperationException("Inventory values cannot be negative. Part: " & PartNumber)
        End If

        Dim CurrentQty As Decimal = 0
        Dim CurrentValue As Decimal = 0
        Dim CurrentOpenQty As Decimal = 0
        Dim CurrentOpenValue As Decimal = 0

        'get any current inventory quantity figures
        Dim tblCheckCmd As New SqlCommand("SELECT tblInvExt.decOnHand,tblInvExt.decValue,tblInvExt.decOpenQty,tblInvExt.decOpenValue FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE tblInv.intType = 1 AND tblInvExt.strPartNumber = @SQPartNumber AND tblInvExt.strLocName = @SQLocation", mSystemVariables.cn, TRANS)
        tblCheckCmd.Parameters.AddWithValue("@SQPartNumber", PartNumber)
        tblCheckCmd.Parameters.AddWithValue("@SQLocation", Location)
        ' Only stock items (tblInv.intType = 1) with a row for this location return data, so a
        ' wrong part, a wrong location or a non-stock part all raise the same error. Only the
        ' first row is read.
        Using ds = tblCheckCmd.ExecuteReader
            If ds.HasRows = False Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Opening balances to non-stock items is not allowed: " & PartNumber)
            Else
                ds.Read()
                CurrentQty = ds(0)
                CurrentValue = ds(1)
                CurrentOpenQty = ds(2)
                CurrentOpenValue = ds(3)
                ds.Close()
            End If
        End Using


        ' Deltas against the current opening figures. For example, an opening 10 @ 100 and a
        ' request of 15 @ 180 give QtyDiff 5 and ValDiff 80.
        Dim QtyDiff As Decimal = Quantity - CurrentOpenQty
        Dim ValDiff As Decimal = Value - CurrentOpenValue
        ' With nothing to change, the method returns before any write, which also skips the
        ' unit-price step at the end.
        If QtyDiff = 0 And ValDiff = 0 Then
            Exit Sub
        End If


        ' Both rules test the location's resulting on-hand figures, not the opening ones. For
        ' example, on-hand 3 @ 30 with opening 5 @ 30 and a request of 2 @ 30 gives a resulting
        ' quantity of 0 with a value of 30, so the second rule throws.
        If ValDiff + CurrentValue < 0 Then
            Throw New Palladium.Common.Settings.InvalidUserOperationException("Adjusting opening balances would leave Inventory values negative. Part: " & PartNumber)
        ElseIf QtyDiff + CurrentQty <= 0 AndAlso ValDiff + CurrentValue <> 0 Then
            Throw New Palladium.Common.Settings.InvalidUserOperationException("Adjusting opening balances would leave Inventory values positive while quantity is negative or zero. Part: " & PartNumber)
        End If

        ' Available, on-hand and opening quantity on the master row all move by QtyDiff, and value
        ' and opening value move by ValDiff. A zero row count means no master row matched the
        ' part.
        Dim tblInvUpdate5 As New SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOnH, decSumValue = decSumValue + @SQVal, " & _
                "decSumOpenQty = decSumOpenQty + @SQOpenQty, decSumOpenValue = decSumOpenValue + @SQOpenVal, dteLastUpdated = GetDate() " & _
                "WHERE strPartNumber = @SQPartNumber", mSystemVariables.cn, TRANS)
        tblInvUpdate5.Parameters.AddWithValue("@SQAvail", QtyDiff)
        tblInvUpdate5.Parameters.AddWithValue("@SQOnH", QtyDiff)
        tblInvUpdate5.Parameters.AddWithValue("@SQVal", ValDiff)
        tblInvUpdate5.Parameters.AddWithValue("@SQOpenQty", QtyDiff)
        tblInvUpdate5.Parameters.AddWithValue("@SQOpenVal", ValDiff)
        tblInvUpdate5.Parameters.AddWithValue("@SQPartNumber", PartNumber)
        If tblInvUpdate5.ExecuteNonQuery() = 0 Then 'error code here
            Throw New Palladium.Common.Settings.InventoryNotFoundException("Inventory item: " & PartNumber & " was not found (Master Table) for opening balance corrections.")
        End If
        ' The same deltas are applied to the single location row, keeping it in step with the
        ' master sums.
        Dim tblInvUpdate2 As New SqlCommand("UPDATE tblInvExt SET decAvail = decAvail + @SQAvail, decOnHand = decOnHand + @SQOnH, " & _
                                            "decValue = decValue + @SQVal, decOpenQty = decOpenQty + @SQOpQty, decOpenValue = decOpenValue + @SQOpVal " & _
                                            "WHERE strPartNumber = @SQPartNo AND strLocName = @SQLocName", mSystemVariables.cn, TRANS)
        tblInvUpdate2.Parameters.AddWithValue("@SQAvail", QtyDiff)
        tblInvUpdate2.Parameters.AddWithValue("@SQOnH", QtyDiff)
        tblInvUpdate2.Parameters.AddWithValue("@SQVal", ValDiff)
        tblInvUpdate2.Parameters.AddWithValue("@SQOpQty", QtyDiff)
        tblInvUpdate2.Parameters.AddWithValue("@SQOpVal", ValDiff)
        tblInvUpdate2.Parameters.AddWithValue("@SQPartNo", PartNumber)
        tblInvUpdate2.Parameters.AddWithValue("@SQLocName", Location)
        If tblInvUpdate2.ExecuteNonQuery() = 0 Then 'Error code here
            Throw New Palladium.Common.Settings.InventoryNotFoundException("Inventory item: " & PartNumber & " was not found (Inventory Sub Tables) for opening balance corrections.")
        End If

        Dim dal As Global.Palladium.DAL.DAL
        ' The DAL is built from the current connection string, but the search below is handed the
        ' shared connection and transaction.
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        Dim strPartLocationBin As New Global.Palladium.DAL.InvBinExt
        Dim lngBinID As Long
        strPartLocationBin.strPartNumber = PartNumber
        strPartLocationBin.strLocName = Location
        ' The search object asks for the default, allowed bin of this part at this location.
        strPartLocationBin.bitDefault = True
        strPartLocationBin.bitAllowed = True


        Try
            ' The connection is opened if needed. The user name is attached only when tblUsers has
            ' rows, and any failure here is ignored, so the bin search runs without a user name.
            If mSystemVariables.cn.State = ConnectionState.Open Then Else mSystemVariables.cn.Open()
            If CInt(New SqlClient.SqlCommand("SELECT COUNT(1) FROM tblUsers", mSystemVariables.cn, TRANS).ExecuteScalar) > 0 Then
                strPartLocationBin.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If
        Catch ex As Exception
        End Try

        Dim lstPartLocationBins As List(Of Global.Palladium.DAL.InvBinExt)

        lstPartLocationBins = dal.BinExt_SearchTransAll(strPartLocationBin, TRANS, mSystemVariables.cn, "")
        ' With no bins at all for the part and location, the bin step is skipped and only the
        ' location-level figures change.
        If lstPartLocationBins IsNot Nothing And lstPartLocationBins.Count > 0 Then  'Add to Default Bin Only
            ' The first bin flagged default is used; any other bins are not adjusted.
            Dim intIndex As Integer = lstPartLocationBins.FindIndex(Function(x) x.bitDefault = True)
            If intIndex > -1 Then
                strPartLocationBin = lstPartLocationBins(intIndex)
                ' A maximum of 0 means no cap. Otherwise the default bin's available quantity plus
                ' QtyDiff must not exceed it; for example, max 20, available 18 and QtyDiff 5
                ' gives 23, which throws.
                If strPartLocationBin.decMaximumQty <> 0 AndAlso strPartLocationBin.decMaximumQty < (QtyDiff + strPartLocationBin.decAvail) Then
                    Throw New Palladium.Common.Settings.InventoryNotFoundException("Inventory item: " & PartNumber & " has reached default bin maximum quantity.")
                Else
                    ' The bin id comes from the BinCode argument and the location. If no bin
                    ' matches, lngBinID stays 0.
                    Dim cmd1 As New SqlCommand("SELECT lngID FROM tblInvLocBin where strLocName = @SQLocation AND strBinCode = @SQBinCode", mSystemVariables.cn, TRANS)
                    cmd1.Parameters.AddWithValue("@SQBinCode", BinCode)
                    cmd1.Parameters.AddWithValue("@SQLocation", Location)
                    Using ds1 = cmd1.ExecuteReader()
                        If ds1.HasRows Then
                            ds1.Read()
                            lngBinID = ds1(0)
                            ds1.Close()
                        End If
                    End Using

                    Dim cmd2 As New SqlCommand("SELECT COUNT(1) FROM tblInvExtBin where strLocName = @SQLocation AND lngBinID = @lngBinID " & vbCrLf &
                                               "AND strPartNumber = @SQPartNo", mSystemVariables.cn, TRANS)
                    cmd2.Parameters.AddWithValue("@lngBinID", lngBinID)
                    cmd2.Parameters.AddWithValue("@SQLocation", Location)
                    cmd2.Parameters.AddWithValue("@SQPartNo", PartNumber)
                    ' When the part has no row in that bin, the method returns after the
                    ' location-level changes, so the unit-price step at the end does not run.
                    If CInt(cmd2.ExecuteScalar) <= 0 Then
                        Exit Sub
                    End If

                    Dim cmd As New SqlCommand("SELECT tblInvExtBin.decOpenQty,tblInvExtBin.decOpenValue " & vbCrLf & _
                                              "FROM tblInvExtBin " & vbCrLf & _
                                              "WHERE tblInvExtBin.strPartNumber = @SQPartNumber AND tblInvExtBin.strLocName = @SQLocation AND tblInvExtBin.lngBinID = @SQlngBinID", mSystemVariables.cn, TRANS)
                    cmd.Parameters.AddWithValue("@SQPartNumber", PartNumber)
                    cmd.Parameters.AddWithValue("@SQLocation", Location)
                    cmd.Parameters.AddWithValue("@SQlngBinID", lngBinID)
                    Using ds = cmd.ExecuteReader
                        If ds.HasRows = False Then
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Opening balances to non-stock items is not allowed: " & PartNumber)
                        Else

                            ds.Read()
                            CurrentOpenQty = ds(0)
                            CurrentOpenValue = ds(1)

                            ds.Close()
                        End If
                    End Using

                    ' qtyDiff1 is the bin's own gap between the requested and current opening
                    ' quantity. It moves the bin's on-hand and available quantities, while the
                    ' bin's opening figures are overwritten with Quantity and Value.
                    Dim qtyDiff1 As Decimal = Quantity - CurrentOpenQty
                    Dim valDiff1 As Decimal = Value - CurrentOpenValue

                    Dim tblInvUpdate2A As New SqlCommand("UPDATE tblInvExtBin SET decOnHand = decOnHand + @SQOnH, decAvail = decAvail + @SQOnH " & vbCrLf &
                                                        ", decOpenQty = @SQOpQty, decOpenValue = @SQOpVal" & vbCrLf &
                                                        "WHERE strPartNumber = @SQPartNo AND strLocName = @SQLocName AND lngBinID = @lngBinID", mSystemVariables.cn, TRANS)
                    tblInvUpdate2A.Parameters.AddWithValue("@SQOnH", qtyDiff1)
                    tblInvUpdate2A.Parameters.AddWithValue("@SQPartNo", PartNumber)
                    tblInvUpdate2A.Parameters.AddWithValue("@SQLocName", Location)
                    tblInvUpdate2A.Parameters.AddWithValue("@SQOpQty", Quantity)
                    tblInvUpdate2A.Parameters.AddWithValue("@SQOpVal", Value)
                    tblInvUpdate2A.Parameters.AddWithValue("@lngBinID", lngBinID)
                    ' A zero row count here means the bin row counted just above was not matched
                    ' by part, location and id.
                    If tblInvUpdate2A.ExecuteNonQuery() = 0 Then  'Error code here
                        Throw New Palladium.Common.Settings.InventoryNotFoundException("Inventory item: " & PartNumber & " was not found default bin for opening balance corrections.")
                    End If
                    ' The bin update above succeeded, so at least one row exists for this part and
                    ' location and the grouped query yields a row. Its sums include the bin just
                    ' set.
                    Dim cmd3 As New SqlCommand("SELECT SUM(tblInvExtBin.decOpenQty),SUM(tblInvExtBin.decOpenValue)" & vbCrLf &
                                        "    FROM tblInvExtBin" & vbCrLf &
                                        "    WHERE tblInvExtBin.strPartNumber = @SQPartNumber AND tblInvExtBin.strLocName = @SQLocation" & vbCrLf &
                                        "    GROUP BY strPartNumber,strLocName", mSystemVariables.cn, TRANS)
                    cmd3.Parameters.AddWithValue("@SQPartNumber", PartNumber)
                    cmd3.Parameters.AddWithValue("@SQLocation", Location)
                    Using ds3 = cmd3.ExecuteReader
                        ds3.Read()
                        CurrentOpenQty = ds3(0)
                        CurrentOpenValue = ds3(1)
                        ds3.Close()
                    End Using

                    ' The master row moves by the gap between the bin opening sums and the
                    ' location's opening figures set above, so the totals follow the bins.
                    Dim qtyDiff2 As Decimal = CurrentOpenQty - Quantity
                    Dim valDiff2 As Decimal = CurrentOpenValue - Value
                    ' Continuing the earlier example: with bins opening at 6 and 4, setting the
                    ' default bin to 15 makes the bin sum 19. qtyDiff2 is then 19 - 15 = 4, so the
                    ' location's opening quantity ends at 19, and the master row moves by the same
                    ' 4.
                    Dim tblInvUpdate5A As New SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOnH, decSumValue = decSumValue + @SQVal, decSumOpenQty = decSumOpenQty + @SQOpenQty, " & vbCrLf &
                        "decSumOpenValue = decSumOpenValue + @SQOpenVal, dteLastUpdated = GetDate() " & vbCrLf &
                                         "                 FROM tblInv INNER JOIN tblInvExt ON tblInvExt.strPartNumber = tblInv.strPartNumber" & vbCrLf &
                                        "                WHERE tblInvExt.strPartNumber = @SQPartNumber AND tblInvExt.strLocName = @SQLocation", mSystemVariables.cn, TRANS)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQAvail", qtyDiff2)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQOnH", qtyDiff2)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQVal", valDiff2)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQOpenQty", qtyDiff2)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQOpenVal", valDiff2)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQPartNumber", PartNumber)
                    tblInvUpdate5A.Parameters.AddWithValue("@SQLocation", Location)
                    tblInvUpdate5A.ExecuteNonQuery()
                    ' The location row moves by the same gaps, so its opening figures equal the
                    ' bin opening sums.
                    Dim tblInvUpdate2B As New SqlCommand("UPDATE tblInvExt SET decAvail = decAvail + @SQAvail, decOnHand = decOnHand + @SQOnH," & vbCrLf &
                                                        "decValue = decValue + @SQVal, decOpenQty = decOpenQty + @SQOpQty, decOpenValue = decOpenValue + @SQOpVal" & vbCrLf &
                                                        "WHERE strPartNumber = @SQPartNo AND strLocName = @SQLocName", mSystemVariables.cn, TRANS)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQAvail", qtyDiff2)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQOnH", qtyDiff2)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQVal", valDiff2)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQOpQty", qtyDiff2)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQOpVal", valDiff2)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQPartNo", PartNumber)
                    tblInvUpdate2B.Parameters.AddWithValue("@SQLocName", Location)

                    tblInvUpdate2B.ExecuteNonQuery()

                End If

            Else
                ' Bins exist for the part and location, but none is flagged default, so the
                ' adjustment is rejected.
                Throw New Palladium.Common.Settings.InventoryNotFoundException("Inventory item: " & PartNumber & " was not found default bin for opening balance corrections.")
            End If
        End If

        ' The last unit price is only set when it is still 0, from the master value over on-hand
        ' rounded to four places; for example, 180 / 15 gives 12.0000. A zero value or on-hand
        ' yields 0 instead of dividing by zero.
        Dim cmdLPP As New SqlCommand("UPDATE tblInv SET decLastPPUnit = CASE WHEN decLastPPUnit = 0 THEN CASE WHEN decSumValue = 0 OR decSumOnHand = 0 THEN 0 ELSE ROUND(decSumValue / decSumOnHand, 4) END ELSE decLastPPUnit END WHERE strPartNumber = @SQPartNumber", mSystemVariables.cn, TRANS)
        cmdLPP.Parameters.AddWithValue("@SQPartNumber", PartNumber)
        cmdLPP.ExecuteNonQuery()
    End Sub

End Class
End Namespace
