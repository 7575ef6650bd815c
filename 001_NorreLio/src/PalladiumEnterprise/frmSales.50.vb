' Looks up a cost figure for one sales-grid row and writes it into the row's
' decPussLossPercTndExclAmnt column, and loads bin-location records into the form-wide
' listInvBinExt list. FetchLocationChange reads the row's part code and type from flxSales, runs
' one query on the shared cn connection, picks a cost by the GPCalcLPP and GPCalcInvLevel
' settings, then recomputes the line margin and CalcMarginTotals. getAllBinItems replaces one
' row's bin entries in listInvBinExt with results from dal.BinExt_Search and throws when required
' bins are missing. getAllBinItemsOld rebuilds the whole list instead.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mSystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Sets the cost cell of grid row intRow from tblInv, then refreshes that row's margin
    ''' percentage and the margin totals. Any failure is reported through ErrorDialog, and the
    ''' margin refresh still runs.
    ''' </summary>
    Public Sub FetchLocationChange(ByVal intRow As Integer)
        Try
            ' cn is shared by the form, so it is opened only when needed; the Finally block below
            ' closes it whenever it is not already closed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Columns by position: 0 standard cost, 1 GPCalc, 2 bitAutoBuild, 3
            ' bitAutoBuildSameLoc, 4 summed component last purchase price, then the aliased
            ' component sums. GPCalc gives standard cost for intType 4; otherwise it works by
            ' @SQGPCalcLPP: 0 last price, 1 standard cost, 2 the higher of last price and average
            ' cost, 3 average cost unless that is zero. An average is value over on-hand and
            ' becomes 0 when on-hand is 0. Example: last price 12.50, value 300, on-hand 20 gives
            ' an average of 15, so modes 2 and 3 both pick 15.
            Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(tblInv.decStandardCost,0), CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " _
                                                & "CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost WHEN 2 THEN " _
                                                & "CASE @SQGPCalcInvLevel WHEN 0 THEN " _
                                                & "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                                & "THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                                & "THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                                & "ELSE " _
                                                & "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 " _
                                                & "THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                                & "END END END " _
                                                & "WHEN 1 THEN " _
                                                & "CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE " _
                                                & "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " _
                                                & "END END END ELSE tblInv.decLastPPUnit END " _
                                                & "WHEN 3 THEN " _
                                                & "CASE @SQGPCalcInvLevel WHEN 0 THEN " _
                                                & "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 " _
                                                & "THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                                & "END WHEN 1 THEN " _
                                                & "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " _
                                                & "END ELSE tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END END AS GPCalc, " _
                                                & "tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " _
                                                & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM (NOLOCK) BOM INNER JOIN tblInv (NOLOCK) INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " _
                                                & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM (NOLOCK) BOM INNER JOIN tblInv (NOLOCK) INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " _
                                                & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM (NOLOCK) BOM INNER JOIN tblInv (NOLOCK) INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt (NOLOCK) EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " _
                                                & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM (NOLOCK) BOM INNER JOIN tblInv (NOLOCK) INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt (NOLOCK) EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " _
                                                & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM (NOLOCK) BOM INNER JOIN tblInv (NOLOCK) INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain " _
                                                & "FROM tblInv (NOLOCK) WHERE (tblInv.strPartNumber = @SQPart " _
                                                & "OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0", cn)

            ' The same grid value is bound to the part number and to both barcode columns, so a
            ' scanned barcode typed into the part cell still finds the item.
            cmd.Parameters.AddWithValue("@SQPart", flxSales(intRow, GridProp.strPartNumber)).SqlDbType = SqlDbType.NVarChar
            cmd.Parameters.AddWithValue("@SQBarCode", flxSales(intRow, GridProp.strPartNumber)).SqlDbType = SqlDbType.NVarChar
            ' Mode 0 of @SQGPCalcInvLevel averages over the tblInvExt row for @SQLocName, and mode
            ' 1 uses the item-wide decSumValue/decSumOnHand. Any other value falls back to the
            ' last purchase price.
            cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", Me.GPCalcInvLevel).SqlDbType = SqlDbType.Int
            cmd.Parameters.AddWithValue("@SQGPCalcLPP", Me.GPCalcLPP).SqlDbType = SqlDbType.Int
            cmd.Parameters.AddWithValue("@SQLocName", Me.strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar

            Using objReader = cmd.ExecuteReader
                ' Only the first returned row is read, and the query has no ORDER BY. With no rows
                ' the cost cell is left as it was.
                If objReader.HasRows Then
                    objReader.Read()
                    ' Rows whose decTypeRef is 11 take the plain standard cost (column 0) and skip
                    ' all the GP calculation modes.
                    If CInt(flxSales(intRow, GridProp.decTypeRef)) = 11 Then
                        flxSales(intRow, GridProp.decPussLossPercTndExclAmnt) = CDec(objReader(0))
                    Else
                        Dim decGPC As Decimal = 0

                        ' Items that are not auto-build use the GPCalc column, which the query
                        ' derived from the item's own prices.
                        If CBool(objReader(2)) = False Then
                            decGPC = CDec(objReader(1))
                        ElseIf CInt(flxSales(intRow, GridProp.decTypeRef)) = 4 Then
                            decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildSC)))
                        Else
                            ' Auto-build items repeat the GPCalc rules in code, but on component
                            ' sums from the BOM rather than the item's own prices. Column 4 is the
                            ' summed component last purchase price by its position in the SELECT.
                            Select Case GPCalcLPP
                                Case PL_GPCalcLPP.decLPP
                                    decGPC = CDec(objReader(4))
                                Case PL_GPCalcLPP.decStandardCost
                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildSC)))
                                Case PL_GPCalcLPP.LRCAvgCost
                                    Select Case GPCalcInvLevel
                                        Case PL_GPCalcInvLevel.Location
                                            ' bitAutoBuildSameLoc False uses component averages at
                                            ' the default location @SQLocName. True uses each
                                            ' component's average at the location on its own BOM
                                            ' line.
                                            If CBool(objReader(3)) = False Then
                                                ' The chain settles on the larger of the two
                                                ' figures. Example: LRC 40, average 35 gives 40; LRC
                                                ' 40, average 45 gives 45. When both are equal, the
                                                ' last two branches give the same value either way.
                                                If CDec(objReader(4)) > CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef))) Then
                                                    decGPC = CDec(objReader(4))
                                                ElseIf CDec(objReader(4)) < CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef))) Then
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef)))
                                                ElseIf CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef))) = 0 Then
                                                    decGPC = CDec(objReader(4))
                                                Else
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef)))
                                                End If
                                            Else
                                                If CDec(objReader(4)) > CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation))) Then
                                                    decGPC = CDec(objReader(4))
                                                ElseIf CDec(objReader(4)) < CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation))) Then
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation)))
                                                ElseIf CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation))) = 0 Then
                                                    decGPC = CDec(objReader(4))
                                                Else
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation)))
                                                End If
                                            End If
                                        ' Main level compares against component averages built
                                        ' from each component's decSumValue/decSumOnHand, which
                                        ' the query turns into 0 when on-hand is 0.
                                        Case PL_GPCalcInvLevel.Main
                                            If CDec(objReader(4)) > CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain))) Then
                                                decGPC = CDec(objReader(4))
                                            ElseIf CDec(objReader(4)) < CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain))) Then
                                                decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain)))
                                            ElseIf CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain))) = 0 Then
                                                decGPC = CDec(objReader(4))
                                            Else
                                                decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain)))
                                            End If
                                        ' Any other inventory level falls back to the component
                                        ' last purchase price.
                                        Case Else
                                            decGPC = CDec(objReader(4))
                                    End Select
                                ' Average-cost mode takes the component average, but a zero
                                ' average (no stock, or no tblInvExt rows) falls back to the
                                ' component last purchase price. Example: average 0 and LRC 18
                                ' gives 18.
                                Case PL_GPCalcLPP.AvgCost
                                    Select Case GPCalcInvLevel
                                        Case PL_GPCalcInvLevel.Location
                                            If CBool(objReader(3)) = False Then
                                                If CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef))) = 0 Then
                                                    decGPC = CDec(objReader(4))
                                                Else
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocDef)))
                                                End If
                                            Else
                                                If CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation))) = 0 Then
                                                    decGPC = CDec(objReader(4))
                                                Else
                                                    decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMALocation)))
                                                End If
                                            End If
                                        Case PL_GPCalcInvLevel.Main
                                            If CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain))) = 0 Then
                                                decGPC = CDec(objReader(4))
                                            Else
                                                decGPC = CDec(objReader(CInt(mSalesGridPropGPCalcIndex.decAutoBuildMAMain)))
                                            End If
                                        Case Else
                                            decGPC = CDec(objReader(4))
                                    End Select
                                ' Any other GPCalcLPP value uses the component last purchase
                                ' price.
                                Case Else
                                    decGPC = CDec(objReader(4))
                            End Select
                        End If
                        flxSales(intRow, GridProp.decPussLossPercTndExclAmnt) = decGPC
                    End If
                End If
                ' The reader is closed explicitly, and the Using block disposes it again on exit,
                ' including exit by an exception.
                objReader.Close()
            End Using

        Catch objException As Exception
            ' The failure is shown, then execution goes on to Finally and the margin refresh, so
            ' the cost cell keeps whatever value it had.
            ErrorDialog.Show(objException, Me, False)
        Finally
            Try
                ' Errors raised while closing are swallowed, so they cannot hide the error already
                ' shown or stop the margin update below.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Runs after the Try block whatever its outcome, so the margin reflects the new cost, or
        ' the old one if the lookup failed. CalcMarginTotals comes last, so the totals include
        ' this row's new percentage.
        flxSales(intRow, GridProp.decMgnPerc) = GetLineMarginPercentage(intRow, "", 0)

        CalcMarginTotals()

    End Sub

    ''' <summary>
    ''' Replaces grid row intRowId's entries in listInvBinExt with the bins found for strPartNumber
    ''' at strLocName, tagging each with the row and strDocId. When bins are enforced and none
    ''' exist, it throws; ErrorDialog shows the error, and the row is then left with no entries.
    ''' </summary>
    Public Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, ByVal intType As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim listInvBinExtUser As New List(Of InvBinExt)
            Dim bitIsUserSupplied As Boolean = False

            ' The search criteria: only allowed bins for this part and location, with the row and
            ' document carried along.
            Dim InvBinExt1 As New InvBinExt()
            InvBinExt1.bitAllowed = True
            InvBinExt1.strPartNumber = strPartNumber
            InvBinExt1.strLocName = strLocName
            InvBinExt1.intRowId = intRowId
            InvBinExt1.strDocId = strDocId

            ' Old entries for this row are removed before the search, so a later failure leaves
            ' the row with none rather than stale ones.
            If listInvBinExt IsNot Nothing Then
                listInvBinExt.RemoveAll(Function(p) p.intRowId = intRowId)
            End If

            ' Users other than the default user see only bins assigned to their user name.
            If Not mSystemVariables.PL_oCurrentUser.IsDefaultUser Then
                bitIsUserSupplied = True
                InvBinExt1.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If

            ' listInvBinExtTemp is a form-level field, so the latest search result stays there
            ' after this method returns.
            listInvBinExtTemp = dal.BinExt_Search(InvBinExt1, String.Empty)

            ' And (not AndAlso) evaluates both sides. The empty-result rules apply only when
            ' PL_BinAllow is set.
            If mSystemVariables.PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                If bitIsUserSupplied Then
                    ' A second search without the user filter tells "bins exist but not for this
                    ' user" apart from "no bins at all". The first then raises a privilege error
                    ' naming the first bin found.
                    InvBinExt1.strUserName = Nothing
                    listInvBinExtUser = dal.BinExt_Search(InvBinExt1, String.Empty)
                    If listInvBinExtUser.Count > 0 Then
                        Throw New NorreLio.Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " + listInvBinExtUser(0).strBinCode)
                    Else
                        ' intType 5 is allowed with no bins, so the loop below simply adds
                        ' nothing.
                        If intType = 5 Then

                        Else
                            Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                        End If

                    End If
                Else
                    If intType = 5 Then

                    Else
                        Throw New NorreLio.Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " + strPartNumber)
                    End If
                End If
            End If

            ' Each found bin is tagged with the row and document so the RemoveAll above can find
            ' it next time.
            For Each invBin As InvBinExt In listInvBinExtTemp
                invBin.intRowId = intRowId
                invBin.strDocId = strDocId
                listInvBinExt.Add(invBin)
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clears listInvBinExt and listInvBinExtRowId, then fills listInvBinExt from one BinExt_Search
    ''' call. The criteria hold only bitAllowed and, when tblUsers is not empty, the current user
    ''' name.
    ''' </summary>
    Private Sub getAllBinItemsOld()
        Try
            Dim InvBinExtOne As New InvBinExt()
            InvBinExtOne.bitAllowed = True

            ' listInvBinExtRowId is cleared here and nowhere else in this code, so any row mapping
            ' in it is lost.
            listInvBinExt.Clear()
            listInvBinExtRowId.Clear()
            ' bitOpenedHere makes sure cn is closed only if this method opened it, leaving the
            ' caller's connection state as it was.
            Dim bitOpenedHere As Boolean = False
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                    bitOpenedHere = True
                End If


                ' The user filter is applied only when tblUsers has at least one row. If this
                ' count fails, the error is passed on and no search runs.
                Dim cmd As New SqlClient.SqlCommand("select count(1) from tblUsers", cn)

                If CInt(cmd.ExecuteScalar()) > 0 Then
                    InvBinExtOne.strUserName = mSystemVariables.PL_oCurrentUser.UserName
                End If

            Catch ex As Exception
                ' The rethrow sends the error to the outer handler, which shows it; Finally has
                ' already restored the connection state by then.
                Throw
            Finally
                If bitOpenedHere Then
                    cn.Close()
                End If
            End Try


            ' The search result replaces the list outright rather than being appended, and no part
            ' or location is in the criteria.
            listInvBinExt = dal.BinExt_Search(InvBinExtOne, String.Empty)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
