' Keeps the bin assignments of the assembled-item grid flxAssembly in step with the in-memory bin
' stock lists when a row's location or quantity changes. checkQtyAvailableInBinForAssemblyItem
' tries to match the row to one bin in listAssembledInvBinExt and falls back to
' openPickerForAssemblyItem when no single bin fits. Both paths record each bin's issue through
' UpdateBinQtyAssignList, which adjusts that bin's decAvail and keeps one entry per row and bin in
' listInvBinExtAssembledRowId (or, for components, listInvBinExtComponentRowId). Columns 18 and 19
' hold the last committed quantity and location, and they are the baseline for detecting changes.
' AdjustPreviousLocationQty backs out the quantities at that location before a move, and the
' picker path applies them again if the user cancels.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of four cases for the row. If column 21 is empty, no bin is recorded yet. If
    ''' column 2 differs from column 19, the location moved. If column 17 holds no comma, the row
    ''' has a single bin. Otherwise the row is split over several bins. A case that cannot settle on
    ''' exactly one bin sets pickerOpened, and the picker then decides. When no picker is needed,
    ''' the current quantity and location are committed to columns 18 and 19.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForAssemblyItem(ByVal row As Integer)
        Try
            Dim strLocName As String = flxAssembly(row, 2)
            Dim strPartNumber As String = flxAssembly(row, 0)
            Dim decQty As Decimal = flxAssembly(row, 6)
            Dim decAvail As Decimal = flxAssembly(row, 18)
            Dim strLocNameOld As String = flxAssembly(row, 21)
            ' Column 16 is read as the bin id for matching here, with 0 when it is empty.
            Dim lngBinId As Integer = IIf(String.IsNullOrEmpty(flxAssembly(row, 16)), 0, flxAssembly(row, 16))
            Dim index As Integer = -1
            Dim pickerOpened As Boolean = False
            Dim locationBackedOut As Boolean = False
            Dim strBinCodeOld As String = flxAssembly(row, 21)
            Dim lngBinIdOld As String = flxAssembly(row, 17)

            If String.IsNullOrEmpty(strLocNameOld) Then
                If PL_BinAllow Then
                    ' The match is relaxed in steps: first part, location, available quantity and
                    ' bin id, then the location is dropped, then the bin id is dropped as well.
                    ' The last step is accepted only when exactly one bin has that part and
                    ' available quantity. For example, two bins of the part both showing 5 give a
                    ' count of 2, so index stays -1 and the picker opens.
                    index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName AndAlso x.decAvail = decAvail AndAlso x.lngBinId = lngBinId)

                    If index < 0 Then
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail AndAlso x.lngBinId = lngBinId)

                        If index < 0 AndAlso listAssembledInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail).Count = 1 Then
                            index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail)
                        End If
                    End If
                Else
                    ' Without PL_BinAllow, the bin's decAvail is compared with the row quantity in
                    ' column 6 rather than with the committed quantity in column 18.
                    index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty AndAlso x.lngBinId = lngBinId)

                    ' Part and quantity alone can fit several bins, so this fallback is only taken
                    ' when exactly one bin matches; an ambiguous case goes to the picker.
                    If index < 0 AndAlso listAssembledInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty).Count = 1 Then
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty)
                    End If
                End If

                ' A single match writes the bin code to columns 21 and 7 and the bin id to column
                ' 17. It then records the row's quantity against that bin, which adds it to the
                ' bin's decAvail.
                If index > -1 Then
                    flxAssembly(row, 21) = listAssembledInvBinExt(index).strBinCode
                    flxAssembly(row, 7) = listAssembledInvBinExt(index).strBinCode
                    flxAssembly(row, 17) = listAssembledInvBinExt(index).lngBinId
                    UpdateBinQtyAssignList(row, strPartNumber, listAssembledInvBinExt(index).strBinCode, decQty, listAssembledInvBinExt(index).lngBinId, GridType.AssembledItem)
                Else
                    pickerOpened = True
                End If
            ElseIf strLocName <> CStr(flxAssembly(row, 19)) Then
                ' Takes the quantities recorded at the old location (column 19) off that
                ' location's bins before a new bin is chosen. locationBackedOut lets the cancel
                ' path below put them back.
                AdjustPreviousLocationQty(row, GridType.AssembledItem)
                locationBackedOut = True

                If PL_BinAllow Then
                    ' Same relaxed matching as the first case, now against the new location in
                    ' column 2.
                    index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName AndAlso x.decAvail = decAvail AndAlso x.lngBinId = lngBinId)

                    If index < 0 Then
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail AndAlso x.lngBinId = lngBinId)

                        If index < 0 AndAlso listAssembledInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail).Count = 1 Then
                            index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decAvail)
                        End If
                    End If
                Else
                    index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty AndAlso x.lngBinId = lngBinId)

                    ' Part and quantity alone can fit several bins, so this fallback is only taken
                    ' when exactly one bin matches; an ambiguous case goes to the picker.
                    If index < 0 AndAlso listAssembledInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty).Count = 1 Then
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty)
                    End If
                End If

                If index > -1 Then
                    flxAssembly(row, 21) = listAssembledInvBinExt(index).strBinCode
                    flxAssembly(row, 7) = listAssembledInvBinExt(index).strBinCode
                    flxAssembly(row, 17) = listAssembledInvBinExt(index).lngBinId
                    ' Drops every entry for this row so that only the newly matched bin is
                    ' recorded. The old location's quantities were already backed out above.
                    listInvBinExtAssembledRowId.RemoveAll(Function(x) x.intRowId = CInt(row))
                    UpdateBinQtyAssignList(row, strPartNumber, listAssembledInvBinExt(index).strBinCode, decQty, listAssembledInvBinExt(index).lngBinId, GridType.AssembledItem)

                    ' Uses And, so both sides are evaluated. The status in column 11 is reset only
                    ' when column 12 is true and the quantity differs from the committed one.
                    If CBool(flxAssembly(row, 12)) And decQty <> decAvail Then
                        flxAssembly(row, 11) = "Unassigned"
                    End If
                Else
                    pickerOpened = True
                End If

            ElseIf Not CStr(IIf(String.IsNullOrEmpty(flxAssembly(row, 17)), 0, flxAssembly(row, 17))).Contains(",") Then
                Dim lngBinIdAssembled As Long = IIf(String.IsNullOrEmpty(flxAssembly(row, 17)), 0, flxAssembly(row, 17))

                ' Only a row with exactly one recorded entry can be re-matched automatically. Zero
                ' or several entries send it to the picker.
                If listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = row).ToList.Count = 1 Then
                    If PL_BinAllow Then
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName AndAlso x.decAvail = decAvail AndAlso x.lngBinId = lngBinId)
                    Else
                        index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail = decQty AndAlso x.lngBinId = lngBinId)
                    End If

                    If index > -1 Then
                        flxAssembly(row, 21) = listAssembledInvBinExt(index).strBinCode
                        flxAssembly(row, 7) = listAssembledInvBinExt(index).strBinCode
                        flxAssembly(row, 17) = listAssembledInvBinExt(index).lngBinId
                        ' Passes the bin code and id that were read from columns 21 and 17 before
                        ' they were overwritten. The new quantity is therefore applied to the bin
                        ' already recorded for the row, which need not be the bin just matched.
                        UpdateBinQtyAssignList(row, strPartNumber, strLocNameOld, decQty, lngBinIdAssembled, GridType.AssembledItem)

                        If CBool(flxAssembly(row, 12)) And decQty <> decAvail Then
                            flxAssembly(row, 11) = "Unassigned"
                        End If
                    Else
                        pickerOpened = True
                    End If
                Else
                    pickerOpened = True
                End If
            Else
                ' The row is split over several bins and its location is unchanged, so the picker
                ' is needed only if the quantity differs from the committed one.
                If CDec(flxAssembly(row, 6)) <> CDec(flxAssembly(row, 18)) Then
                    pickerOpened = True
                End If
            End If

            If pickerOpened Then
                openPickerForAssemblyItem(row)

                ' A cancelled picker keeps the committed location, so the quantities backed out of
                ' it are applied again.
                If locationBackedOut AndAlso strLocName <> CStr(flxAssembly(row, 19)) Then
                    ' After a cancel, column 19 still holds the previous location, so this is the
                    ' location whose quantities were backed out.
                    Dim strLocNamePrev As String = flxAssembly(row, 19)

                    For Each item In listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = CInt(row) AndAlso x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocNamePrev).ToList
                        Dim indexPrev As Integer = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocNamePrev AndAlso x.lngBinId = item.lngBinId AndAlso x.strBinCode = item.strBinCode)

                        If indexPrev > -1 Then
                            listAssembledInvBinExt(indexPrev).decAvail += item.decIssueQty
                        End If
                    Next
                End If
            Else
                ' Commits the baseline that the next call compares against and that a cancelled
                ' picker restores.
                flxAssembly(row, 18) = decQty
                flxAssembly(row, 19) = strLocName
            End If
        Catch ex As Exception
            ' Any exception shows the error dialog and then closes the whole form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Close()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the multi-bin picker for the row and applies its result. Acceptance rewrites the bin
    ''' columns and commits columns 18 and 19. Cancelling restores the quantity and location from
    ''' those columns. A row without a part number is left untouched.
    ''' </summary>
    Private Sub openPickerForAssemblyItem(ByVal row As Integer)
        Try
            If Len(CStr(flxAssembly(row, 0))) = 0 Then Return
            Dim strLocName As String = flxAssembly(row, 2)
            Dim strPartNumber As String = flxAssembly(row, 0)
            Dim decQty As Decimal = flxAssembly(row, 6)
            Dim strBinCode As String = String.Empty
            Dim lngBinId As String = String.Empty
            ' The picker receives only this row's recorded entries and the bins of this part at
            ' the row's current location.
            Dim binPicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strPartNumber, strLocName, flxAssembly(row, 6), listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = CInt(row)).ToList, listAssembledInvBinExt.Where(Function(x) x.strPartNumber = flxAssembly(row, 0) AndAlso x.strLocName = flxAssembly(row, 2)).ToList(), False, "", "", False, False, False, False, False, False, 0D)

            If binPicker.ShowDialog() Then
                ' When the location differs from the committed one, the row's old entries are
                ' removed so that the picker's rows create fresh entries.
                If strLocName <> CStr(flxAssembly(row, 19)) Then
                    listInvBinExtAssembledRowId.RemoveAll(Function(x) x.intRowId = CInt(row))
                End If

                With binPicker

                    For i = 0 To .dtLocationBin.Rows.Count - 1
                        ' Every picker row is passed to UpdateBinQtyAssignList, including rows
                        ' with zero quantity. Only rows with a positive issue quantity go into the
                        ' joined codes and ids.
                        UpdateBinQtyAssignList(row, strPartNumber, .dtLocationBin.Rows(i)("strBinCode"), .dtLocationBin.Rows(i)("decIssueQty"), .dtLocationBin.Rows(i)("lngBinId"), GridType.AssembledItem)

                        If CDec(.dtLocationBin.Rows(i)("decIssueQty")) > 0 Then
                            strBinCode = strBinCode & "," & CStr(.dtLocationBin.Rows(i)("strBinCode"))
                            lngBinId = lngBinId & "," & CStr(.dtLocationBin.Rows(i)("lngBinId"))
                        End If
                    Next
                End With

                ' The joined strings start with a comma, so trimming removes it. For example, bins
                ' A (2), B (0) and C (3) give "A,C", and column 7 then shows "<Multiple>". If no
                ' bin has a positive quantity, both strings are empty.
                strBinCode = strBinCode.Trim(","c)
                lngBinId = lngBinId.Trim(","c)
                flxAssembly(row, 21) = strBinCode

                If strBinCode.Contains(",") Then
                    flxAssembly(row, 7) = "<Multiple>"
                Else
                    flxAssembly(row, 7) = strBinCode
                End If

                flxAssembly(row, 17) = lngBinId
                flxAssembly(row, 18) = decQty
                flxAssembly(row, 19) = strLocName

                ' Clears zero-quantity entries from the whole list, not only from this row's
                ' entries.
                listInvBinExtAssembledRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                ' When column 12 is true, the row's UserData is cleared and its status is reset
                ' after any accepted pick.
                If CBool(flxAssembly(row, 12)) Then
                    flxAssembly.Rows(row).UserData = Nothing
                    flxAssembly(row, 11) = "Unassigned"
                End If
            Else
                ' Cancel puts columns 6 and 2 back to the committed quantity and location.
                flxAssembly(row, 6) = flxAssembly(row, 18)
                flxAssembly(row, 2) = flxAssembly(row, 19)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records a row's quantity against one bin and keeps the bin's decAvail net of what the row
    ''' already held there. For an assembled item, available stock rises by the new quantity and
    ''' falls by the old one. For example, 10 with an old 3 and a new 5 gives 12. For a component
    ''' the signs are reversed, so the same numbers give 8. If the bin is not found in the stock
    ''' list, nothing is recorded.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long, ByVal type As GridType)
        If type = GridType.AssembledItem Then
            ' The entry's intRowId comes from column 16 (0 when empty), and its location comes
            ' from column 2.
            Dim invAssembledBinExt As New Global.Palladium.DAL.InvBinExt With {.intRowId = IIf(String.IsNullOrEmpty(flxAssembly(row, 16)), 0, flxAssembly(row, 16)), .strPartNumber = strPartNumber, .strBinCode = strBinCode, .strLocName = flxAssembly(row, 2), .decIssueQty = decQty, .lngBinId = lngBinId}
            Dim index As Integer = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = invAssembledBinExt.strPartNumber AndAlso x.strBinCode = invAssembledBinExt.strBinCode AndAlso x.strLocName = invAssembledBinExt.strLocName AndAlso x.lngBinId = invAssembledBinExt.lngBinId)

            If index > -1 Then
                listAssembledInvBinExt(index).decAvail += decQty
                ' Matches on intRowId, taken from column 16, and on the bin, so each bin of a
                ' split row keeps its own entry.
                Dim indexAssembled As Integer = listInvBinExtAssembledRowId.FindIndex(Function(x) x.intRowId = invAssembledBinExt.intRowId AndAlso x.lngBinId = invAssembledBinExt.lngBinId AndAlso x.strBinCode = invAssembledBinExt.strBinCode)

                If indexAssembled > -1 Then
                    ' Removing the row's previous issue leaves only the difference applied. The
                    ' entry then stores the new quantity and a snapshot of the bin's available
                    ' stock.
                    listAssembledInvBinExt(index).decAvail -= listInvBinExtAssembledRowId(indexAssembled).decIssueQty
                    listInvBinExtAssembledRowId(indexAssembled).decIssueQty = decQty
                    listInvBinExtAssembledRowId(indexAssembled).decAvail = listAssembledInvBinExt(index).decAvail
                Else
                    ' This is the first issue from this bin for the row, so a new entry is added
                    ' with the bin's current available stock.
                    invAssembledBinExt.decAvail = listAssembledInvBinExt(index).decAvail
                    listInvBinExtAssembledRowId.Add(invAssembledBinExt)
                End If
            End If
        ElseIf type = GridType.AssemblyComponent Then
            Dim invComponentBinExt As New Global.Palladium.DAL.InvBinExt With {.intRowId = IIf(String.IsNullOrEmpty(flxComponent(row, 16)), 0, flxComponent(row, 16)), .strPartNumber = strPartNumber, .strBinCode = strBinCode, .strLocName = flxComponent(row, 2), .decIssueQty = decQty, .lngBinId = lngBinId}
            Dim index2 As Integer = listComponentInvBinExt.FindIndex(Function(x) x.strPartNumber = invComponentBinExt.strPartNumber AndAlso x.strBinCode = invComponentBinExt.strBinCode AndAlso x.strLocName = invComponentBinExt.strLocName AndAlso x.lngBinId = invComponentBinExt.lngBinId)

            If index2 > -1 Then
                ' Components draw stock, so the new quantity is subtracted and any earlier issue
                ' from the same row and bin is added back.
                listComponentInvBinExt(index2).decAvail -= decQty
                Dim indexAssembled As Integer = listInvBinExtComponentRowId.FindIndex(Function(x) x.intRowId = invComponentBinExt.intRowId AndAlso x.lngBinId = invComponentBinExt.lngBinId AndAlso x.strBinCode = invComponentBinExt.strBinCode)

                If indexAssembled > -1 Then
                    listComponentInvBinExt(index2).decAvail += listInvBinExtComponentRowId(indexAssembled).decIssueQty
                    listInvBinExtComponentRowId(indexAssembled).decIssueQty = decQty
                    listInvBinExtComponentRowId(indexAssembled).decAvail = listComponentInvBinExt(index2).decAvail
                Else
                    ' A new component entry stores the bin's available stock after the issue.
                    invComponentBinExt.decAvail = listComponentInvBinExt(index2).decAvail
                    listInvBinExtComponentRowId.Add(invComponentBinExt)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Backs out the quantities recorded at a row's previous location from column 19. Components
    ''' get their issued quantity back, and assembled items lose what they had added. Entries are
    ''' matched by row, part and location, and they stay in the row lists.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer, ByVal type As GridType)
        If type = GridType.AssemblyComponent Then
            Dim strLocName As String = flxComponent(row, 19)
            Dim strPartNumber As String = flxComponent(row, 0)
            Dim listInvBinExt As List(Of Global.Palladium.DAL.InvBinExt) = listInvBinExtComponentRowId.Where(Function(x) x.intRowId = CInt(row) AndAlso x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName).ToList
            Dim index As Integer

            If listInvBinExt IsNot Nothing Then
                For Each item In listInvBinExt
                    ' Bins that are no longer in the stock list are skipped, so their quantities
                    ' are not backed out.
                    index = listComponentInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName AndAlso x.lngBinId = item.lngBinId AndAlso x.strBinCode = item.strBinCode)

                    If index > -1 Then
                        listComponentInvBinExt(index).decAvail += item.decIssueQty
                    End If
                Next
            End If
        ElseIf type = GridType.AssembledItem Then
            Dim strLocName As String = flxAssembly(row, 19)
            Dim strPartNumber As String = flxAssembly(row, 0)
            Dim listInvBinExt As List(Of Global.Palladium.DAL.InvBinExt) = listInvBinExtAssembledRowId.Where(Function(x) x.intRowId = CInt(row) AndAlso x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName).ToList
            Dim index As Integer

            If listInvBinExt IsNot Nothing Then
                For Each item In listInvBinExt
                    ' Assembled items had added their quantity to the bin, so backing out
                    ' subtracts each entry's issue quantity.
                    index = listAssembledInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocName AndAlso x.lngBinId = item.lngBinId AndAlso x.strBinCode = item.strBinCode)

                    If index > -1 Then
                        listAssembledInvBinExt(index).decAvail -= item.decIssueQty
                    End If
                Next
            End If
        End If
    End Sub
End Class
End Namespace
