' Assigns storage bins to one component row of an assembly grid, either automatically or through a
' bin picker dialog. checkQtyAvailableInBinForAssemblyComponent compares the row's bin, item and
' quantity columns with the last committed values. It tries to settle on a single entry of
' listComponentInvBinExt and records that choice through UpdateBinQtyAssignList. When it cannot,
' it hands the row to openPickerForAssemblyComponent. Both methods keep
' listInvBinExtComponentRowId as the row's bin assignments and use columns 18 and 19 as the
' committed quantity and item, which a cancelled picker copies back into columns 6 and 2.
Imports Palladium.PalEnterprise
Imports NorreLio.PalCom

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns used here: 0 location key, 2 item, 6 issue quantity, 7 displayed bin, 11 status, 12
    ''' exact-match flag, 16 expiry id, 17 bin id list, 18 and 19 committed quantity and item, 21
    ''' bin code list.
    ''' </summary>
    Friend WithEvents flxComponent As C1.Win.C1FlexGrid.C1FlexGrid

#Region " Check Availability "

#Region " Component Check Availability "

    ''' <summary>
    ''' Tests four cases in order: no bin code yet, item changed since the last commit, a single bin
    ''' id, and several bins with a changed quantity. A case that cannot settle a bin opens the
    ''' picker. If no picker is needed, the row's quantity and item become the new committed
    ''' baseline.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForAssemblyComponent(row As Integer)
        Try
            Dim componentItemId As String = flxComponent(row, 2)
            Dim componentLocationRowId As String = flxComponent(row, 0)
            Dim componentIssueQty As Decimal = flxComponent(row, 6)

            Dim iItemOldQuantityRow As Decimal = flxComponent(row, 18)
            Dim iValidateBin As String = flxComponent(row, 21)
            ' An empty expiry column becomes 0, so with exact matching on, only entries whose
            ' lngItemBatchExpiryId is 0 qualify.
            Dim lngExpiryBinId As Integer = IIf(String.IsNullOrEmpty(flxComponent(row, 16)), 0, (flxComponent(row, 16)))
            Dim isExactBinMatch As Boolean = flxComponent(row, 12)

            Dim index As Integer = -1
            Dim bIsPickerClick As Boolean = False
            Dim locationBackedOut As Boolean = False
            Dim strBinCode As String
            Dim strBinCodeRowId As String

            strBinCode = flxComponent(row, 21)
            strBinCodeRowId = flxComponent(row, 17)

            ' First case: the row has no bin code, so a bin is chosen automatically.
            If String.IsNullOrEmpty(iValidateBin) Then
                If PL_BinAllow Then
                    ' AndAlso binds tighter than OrElse, so the expiry test reads "(exact and same
                    ' expiry) or not exact". Worked example with issue quantity 5: an entry with
                    ' decTotalQty 4 and decWorkingQty 6 fails this search but passes the next one.
                    ' If neither search finds an entry and exactly one unissued candidate exists,
                    ' it is taken even though it holds less than 5.
                    index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decTotalQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                    If index < 0 Then
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decWorkingQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        If index < 0 AndAlso listComponentInvBinExt.Where(Function(item2) item2.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso item2.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso item2.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False)).Count = 1 Then
                            index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        End If
                    End If

                Else
                    ' The same three-step search is used when PL_BinAllow is off.
                    index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decTotalQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                    If index < 0 Then
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decWorkingQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        If index < 0 AndAlso listComponentInvBinExt.Where(Function(item2) item2.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso item2.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso item2.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False)).Count = 1 Then
                            index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        End If
                    End If
                End If

                If index > -1 Then
                    ' Column 21 keeps the code used for later checks, and column 7 shows it.
                    ' Column 17 gets the bin id before the assignment is registered.
                    flxComponent(row, 21) = listComponentInvBinExt(index).strBinCode
                    flxComponent(row, 7) = listComponentInvBinExt(index).strBinCode
                    flxComponent(row, 17) = listComponentInvBinExt(index).lngBinId
                    UpdateBinQtyAssignList(row, componentLocationRowId, listComponentInvBinExt(index).strBinCode, componentIssueQty, listComponentInvBinExt(index).lngBinId, GridType.AssemblyComponent)
                Else
                    ' No bin could be settled automatically.
                    bIsPickerClick = True
                End If
            ElseIf Not componentItemId = CStr(flxComponent(row, 19)) Then
                ' The previous location's quantities are given back first. locationBackedOut
                ' records this so a cancelled picker can issue them again.
                AdjustPreviousLocationQty(row, GridType.AssemblyComponent)
                locationBackedOut = True
                If PL_BinAllow Then
                    index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decTotalQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                    If index < 0 Then
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decWorkingQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        If index < 0 AndAlso listComponentInvBinExt.Where(Function(item2) item2.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso item2.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso item2.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False)).Count = 1 Then
                            index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        End If
                    End If

                Else
                    index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decTotalQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                    If index < 0 Then
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decWorkingQty >= componentIssueQty AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        If index < 0 AndAlso listComponentInvBinExt.Where(Function(item2) item2.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso item2.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso item2.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False)).Count = 1 Then
                            index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(componentLocationRowId, StringComparison.InvariantCultureIgnoreCase) AndAlso c.decIssueQty = 0 AndAlso (isExactBinMatch = True AndAlso c.lngItemBatchExpiryId = lngExpiryBinId OrElse isExactBinMatch = False))
                        End If
                    End If
                End If

                If index > -1 Then
                    flxComponent(row, 21) = listComponentInvBinExt(index).strBinCode
                    flxComponent(row, 7) = listComponentInvBinExt(index).strBinCode
                    flxComponent(row, 17) = listComponentInvBinExt(index).lngBinId
                    ' The old assignments for this location key are dropped before the new one is
                    ' registered, so the row never holds both.
                    listInvBinExtComponentRowId.RemoveAll(Function(c) c.Equals(flxComponent(row, 0), StringComparison.InvariantCultureIgnoreCase))
                    UpdateBinQtyAssignList(row, componentLocationRowId, listComponentInvBinExt(index).strBinCode, componentIssueQty, listComponentInvBinExt(index).lngBinId, GridType.AssemblyComponent)
                    ' An exact-match row whose quantity changed is marked Unassigned again.
                    If CBool(flxComponent(row, 12)) And componentIssueQty <> iItemOldQuantityRow Then
                        flxComponent(row, 11) = "Unassigned"
                    End If
                Else
                    bIsPickerClick = True
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(flxComponent(row, 17)), 0, (flxComponent(row, 17)))).Contains(",") Then
                Dim lngOldBinCodeRowId As Long = IIf(String.IsNullOrEmpty(flxComponent(row, 17)), 0, (flxComponent(row, 17)))
                ' The bin is re-resolved only when exactly one assignment equals the old id. Zero
                ' or several matches go to the picker.
                If listInvBinExtComponentRowId.Where(Function(c) c.Equals(lngOldBinCodeRowId)).ToList.Count = 1 Then
                    If PL_BinAllow Then
                        ' The entry is looked up by bin row id when PL_BinAllow is set, otherwise
                        ' by bin code.
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(strBinCodeRowId))
                    Else
                        index = listComponentInvBinExt.FindIndex(Function(c) c.Equals(strBinCode))
                    End If
                    If index > -1 Then
                        flxComponent(row, 21) = listComponentInvBinExt(index).strBinCode
                        flxComponent(row, 7) = listComponentInvBinExt(index).strBinCode
                        flxComponent(row, 17) = listComponentInvBinExt(index).lngBinId
                        ' The assignment is registered with the row's previous code and id, not
                        ' with the values just written to the grid.
                        UpdateBinQtyAssignList(row, componentLocationRowId, iValidateBin, componentIssueQty, lngOldBinCodeRowId, GridType.AssemblyComponent)
                        If CBool(flxComponent(row, 12)) And componentIssueQty <> iItemOldQuantityRow Then
                            flxComponent(row, 11) = "Unassigned"
                        End If
                    Else
                        bIsPickerClick = True
                    End If
                Else
                    bIsPickerClick = True
                End If
            ElseIf CDec(flxComponent(row, 6)) <> CDec(flxComponent(row, 18)) Then
                bIsPickerClick = True
            End If

            If bIsPickerClick = True Then
                openPickerForAssemblyComponent(row)

                ' A cancelled picker keeps the committed location, so the quantities given back to
                ' it are issued again.
                If locationBackedOut AndAlso componentItemId <> CStr(flxComponent(row, 19)) Then
                    ' Column 19 still differs from the item only if the picker was cancelled or
                    ' exited early. Its value is matched against the assignments' strLocName.
                    Dim strLocNamePrev As String = flxComponent(row, 19)

                    ' Each assignment this row holds for that location key and previous value is
                    ' issued again.
                    For Each item In listInvBinExtComponentRowId.Where(Function(x) x.intRowId = CInt(row) AndAlso x.strPartNumber = componentLocationRowId AndAlso x.strLocName = strLocNamePrev).ToList
                        Dim indexPrev As Integer = listComponentInvBinExt.FindIndex(Function(x) x.strPartNumber = componentLocationRowId AndAlso x.strLocName = strLocNamePrev AndAlso x.lngBinId = item.lngBinId AndAlso x.strBinCode = item.strBinCode)

                        If indexPrev > -1 Then
                            ' Subtracting decIssueQty from decAvail takes back what
                            ' AdjustPreviousLocationQty returned.
                            listComponentInvBinExt(indexPrev).decAvail -= item.decIssueQty
                        End If
                    Next
                End If
            Else
                ' With the bin settled, the current quantity and item become the committed
                ' baseline for the next check.
                flxComponent(row, 18) = componentIssueQty
                flxComponent(row, 19) = componentItemId
            End If
        Catch ex As Exception
            ' Release builds close the form after showing the error. Debug builds keep it open.
            ErrorDialog.Show(ex, Me, False)
#If DEBUG Then
#Else
Me.Close()
#End If
        End Try
    End Sub

#End Region

#Region " Component Binpicker "

    ''' <summary>
    ''' Opens the multi-bin picker for one row. On acceptance it registers every returned bin
    ''' quantity and rewrites the bin columns and baseline. On cancel it restores the row's quantity
    ''' and item from the baseline.
    ''' </summary>
    Private Sub openPickerForAssemblyComponent(row As Integer)
        Try
            ' A row without a location key is left untouched. Column 19 therefore stays as it was,
            ' which the caller's reissue step relies on.
            If Len(CStr(flxComponent(row, 0))) = 0 Then
                Exit Sub
            End If

            Dim itemId As String = flxComponent(row, 2)
            Dim locationRowId As String = flxComponent(row, 0)
            Dim IssueQty As Decimal = flxComponent(row, 6)
            Dim strBinCode As String = String.Empty
            Dim strBinCodeRowId As String = String.Empty
            ' The picker receives only the assignments and bin entries that match this row's
            ' location key.
            Dim winLocationBin = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, locationRowId, itemId, flxComponent(row, 6), listInvBinExtComponentRowId.Where(Function(c) c.Equals(flxComponent(row, 0), StringComparison.InvariantCultureIgnoreCase)).ToList, listComponentInvBinExt.Where(Function(c) c.Equals(flxComponent(row, 0), StringComparison.InvariantCultureIgnoreCase)).ToList, False, "", "", False, False, False, False, False, False, 0D)

            If winLocationBin.ShowDialog Then
                ' A changed item starts from an empty assignment set for this location key.
                If Not itemId = CStr(flxComponent(row, 19)) Then
                    listInvBinExtComponentRowId.RemoveAll(Function(c) c.Equals(flxComponent(row, 0), StringComparison.InvariantCultureIgnoreCase))
                End If
                With winLocationBin
                    Dim i As Integer
                    For i = 0 To .dtLocationBin.Rows.Count - 1
                        ' Every picker row is registered, including rows with zero quantity.
                        UpdateBinQtyAssignList(row, locationRowId, .dtLocationBin.Rows(i).Item("strBinCode"), .dtLocationBin.Rows(i).Item("decIssueQty"), .dtLocationBin.Rows(i).Item("lngBinId"), GridType.AssemblyComponent)
                        If CDec(.dtLocationBin.Rows(i).Item("decIssueQty")) > 0 Then
                            ' Only bins with a positive quantity enter the lists. For example,
                            ' rows A=2, B=0 and C=3 build ",A,C", which the trim below turns into
                            ' "A,C".
                            strBinCode = strBinCode & "," & CStr(.dtLocationBin.Rows(i).Item("strBinCode"))
                            strBinCodeRowId = strBinCodeRowId & "," & CStr(.dtLocationBin.Rows(i).Item("lngBinId"))
                        End If
                    Next
                End With
                strBinCode = strBinCode.Trim(CType(",", Char))
                strBinCodeRowId = strBinCodeRowId.Trim(CType(",", Char))
                flxComponent(row, 21) = strBinCode
                ' Several bins show "<Multiple>" in column 7, while column 21 keeps the full list.
                If strBinCode.Contains(",") Then
                    flxComponent(row, 7) = "<Multiple>"
                Else
                    flxComponent(row, 7) = strBinCode
                End If
                ' A comma-separated id list here sends later checks into the multiple-bin case.
                flxComponent(row, 17) = strBinCodeRowId
                flxComponent(row, 18) = IssueQty
                flxComponent(row, 19) = itemId
                ' Zero-quantity assignments registered above are removed, so only bins that were
                ' actually issued remain.
                listInvBinExtComponentRowId.RemoveAll(Function(c) c.decIssueQty = 0)
                If flxComponent(row, 12) Then
                    ' An exact-match row loses its row data and must be assigned again.
                    flxComponent.Rows(row).UserData = Nothing
                    flxComponent(row, 11) = "Unassigned"
                End If
            Else
                ' On cancel, the quantity and item are restored from the committed baseline.
                flxComponent(row, 6) = flxComponent(row, 18)
                flxComponent(row, 2) = flxComponent(row, 19)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
#If DEBUG Then
#Else
Me.Close()
#End If
        End Try
    End Sub

#End Region

#End Region

End Class
End Namespace
