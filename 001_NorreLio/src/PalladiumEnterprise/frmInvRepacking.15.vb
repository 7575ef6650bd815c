' Keeps bin-level quantity bookkeeping for a repacking form's two grids in step with what the user
' enters. For a repackaged-item row, checkQtyAvailableInBinForRepackagingItem resolves a bin
' automatically when it can, and otherwise hands the row to openPickerForRepackagingItem. Both
' record quantities through UpdateBinQtyAssignList. Each grid has a master bin list whose decAvail
' is adjusted, and a per-row assignment list holding what each row has issued per bin; repackaged
' rows raise decAvail and original rows lower it. Columns 17 and 18 of a row hold the last
' committed quantity and location, which the checks compare against and which a cancelled picker
' restores.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reconciles one repackaged-item row after its location, quantity or bin changes, choosing
    ''' among four cases: no bin yet, location changed since the last commit, a single bin already
    ''' held, or several bins held. When no bin in listRIInvBinExt can be matched, the bin picker is
    ''' opened instead.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForRepackagingItem(ByVal row As Integer)
        Try
            Dim strLocation As String = CStr(flxRepackagedItems(row, 3))
            Dim strPartNumber As String = CStr(flxRepackagedItems(row, 1))
            Dim decCurrentIssueQty As Decimal = CDec(flxRepackagedItems(row, 4))
            Dim decRemainingIssueQty As Decimal = CDec(flxRepackagedItems(row, 17))
            Dim strBinCode As String = CStr(flxRepackagedItems(row, 19))
            ' Column 15 holds the row key used as intRowId in the assignment list; an empty cell
            ' becomes 0.
            Dim intMasRowId As Integer = IIf(String.IsNullOrEmpty(CStr(flxRepackagedItems(row, 15))), 0, flxRepackagedItems(row, 15))
            Dim lngBinId As Long
            Dim iIndex As Integer = -1
            Dim blnOpenPicker As Boolean = False
            Dim strTempBinCode As String = CStr(flxRepackagedItems(row, 19))
            Dim strBinId As String = CStr(flxRepackagedItems(row, 16))

            ' Case one: the row has no bin code yet, so a default bin is searched for in narrowing
            ' steps.
            If String.IsNullOrEmpty(strBinCode) Then
                ' With PL_BinAllow set, an empty-code bin at the row's location is preferred, then
                ' an empty-code bin anywhere, then the part's only bin if it has exactly one; e.g.
                ' a part whose single entry is bin "A1" resolves to "A1".
                If PL_BinAllow Then
                    iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation AndAlso x.strBinCode = String.Empty)

                    If iIndex < 0 Then
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strBinCode = String.Empty)

                        If iIndex < 0 AndAlso listRIInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber).Count = 1 Then
                            iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber)
                        End If
                    End If
                Else
                    ' Without PL_BinAllow the bin code is ignored: the part's entry at the row's
                    ' location is taken, else the part's first entry at any location.
                    iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation)

                    If iIndex < 0 Then
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber)

                        If iIndex < 0 AndAlso listRIInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber).Count = 1 Then
                            iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber)
                        End If
                    End If
                End If

                ' Column 19 holds the bin code, column 5 the displayed bin and column 16 the bin
                ' id; the current quantity is then recorded against that bin.
                If iIndex > -1 Then
                    flxRepackagedItems(row, 19) = listRIInvBinExt(iIndex).strBinCode
                    flxRepackagedItems(row, 5) = listRIInvBinExt(iIndex).strBinCode
                    flxRepackagedItems(row, 16) = listRIInvBinExt(iIndex).lngBinId
                    UpdateBinQtyAssignList(row, strPartNumber, listRIInvBinExt(iIndex).strBinCode, decCurrentIssueQty, listRIInvBinExt(iIndex).lngBinId, GridType.RepackagingItem)
                Else
                    blnOpenPicker = True
                End If
            ElseIf strLocation <> CStr(flxRepackagedItems(row, 18)) Then
                Call AdjustPreviousLocationQty(row, GridType.RepackagingItem)

                If PL_BinAllow Then
                    ' The row's existing bin code is tried first at the new location, then an
                    ' empty-code bin, then the part's only bin.
                    iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation AndAlso x.strBinCode = strBinCode)

                    If iIndex < 0 Then
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strBinCode = String.Empty)

                        If iIndex < 0 AndAlso listRIInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber).Count = 1 Then
                            iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber)
                        End If
                    End If
                Else
                    ' The row's existing bin code is tried first at the new location, then any
                    ' entry of the part at that location.
                    iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation AndAlso x.strBinCode = strBinCode)

                    If iIndex < 0 Then
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation)

                        If iIndex < 0 AndAlso listRIInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation).Count = 1 Then
                            iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation)
                        End If
                    End If
                End If

                If iIndex > -1 Then
                    flxRepackagedItems(row, 19) = listRIInvBinExt(iIndex).strBinCode
                    flxRepackagedItems(row, 5) = listRIInvBinExt(iIndex).strBinCode
                    flxRepackagedItems(row, 16) = listRIInvBinExt(iIndex).lngBinId
                    ' The row's old assignments are dropped before recording, so only the newly
                    ' matched bin carries the row's quantity.
                    listInvBinExtRIRowId.RemoveAll(Function(x) x.intRowId = row)
                    UpdateBinQtyAssignList(row, strPartNumber, listRIInvBinExt(iIndex).strBinCode, decCurrentIssueQty, listRIInvBinExt(iIndex).lngBinId, GridType.RepackagingItem)

                    ' When the column 11 flag is set and the quantity differs from the committed
                    ' one in column 17, the status in column 10 is reset to "Unassigned".
                    If CBool(flxRepackagedItems(row, 11)) And CDec(flxRepackagedItems(row, 4)) <> CDec(flxRepackagedItems(row, 17)) Then
                        flxRepackagedItems(row, 10) = "Unassigned"
                    End If
                Else
                    blnOpenPicker = True
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(CStr(flxRepackagedItems(row, 16))), 0, flxRepackagedItems(row, 16))).Contains(",") Then
                lngBinId = IIf(String.IsNullOrEmpty(CStr(flxRepackagedItems(row, 16))), 0, flxRepackagedItems(row, 16))

                ' Only a row key with exactly one assignment entry is re-booked here; none or
                ' several entries send the row to the picker.
                If listInvBinExtRIRowId.Where(Function(x) x.intRowId = intMasRowId).ToList.Count = 1 Then
                    If PL_BinAllow Then
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strBinCode = strBinCode)
                    Else
                        iIndex = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strLocation)
                    End If

                    If iIndex > -1 Then
                        flxRepackagedItems(row, 19) = listRIInvBinExt(iIndex).strBinCode
                        flxRepackagedItems(row, 5) = listRIInvBinExt(iIndex).strBinCode
                        flxRepackagedItems(row, 16) = listRIInvBinExt(iIndex).lngBinId
                        ' Clears the entry under the bin held in the row, then records under the matched bin.
                        UpdateBinQtyAssignList(row, strPartNumber, strBinCode, 0D, lngBinId, GridType.RepackagingItem)
                        ' The zero-quantity call above has already taken the old quantity back out
                        ' of decAvail; removing zero entries then lets the next call add a fresh
                        ' record. E.g. decAvail 10, old 4, new 6: 10 − 4 = 6, then 6 + 6 = 12.
                        listInvBinExtRIRowId.RemoveAll(Function(x) x.decIssueQty = 0)
                        UpdateBinQtyAssignList(row, strPartNumber, listRIInvBinExt(iIndex).strBinCode, decCurrentIssueQty, listRIInvBinExt(iIndex).lngBinId, GridType.RepackagingItem)

                        If CBool(flxRepackagedItems(row, 11)) And CDec(flxRepackagedItems(row, 4)) <> CDec(flxRepackagedItems(row, 17)) Then
                            flxRepackagedItems(row, 10) = "Unassigned"
                        End If
                    Else
                        blnOpenPicker = True
                    End If
                Else
                    blnOpenPicker = True
                End If
            Else
                ' Case four: the row is split across several bins, and only a quantity change
                ' needs the picker to redistribute it.
                If CDec(flxRepackagedItems(row, 4)) <> CDec(flxRepackagedItems(row, 17)) Then
                    blnOpenPicker = True
                End If
            End If

            ' Without the picker, the row's current quantity and location become the committed
            ' values in columns 17 and 18 that later checks compare against; with it, the picker
            ' routine commits or restores them itself.
            If blnOpenPicker Then
                Call openPickerForRepackagingItem(row)
            Else
                flxRepackagedItems(row, 17) = decCurrentIssueQty
                flxRepackagedItems(row, 18) = strLocation
            End If
        Catch ex As Exception
            ' Any failure shows the error and closes the whole form.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the location/bin picker for a repackaged-item row and, if accepted, replaces the row's
    ''' assignments with the picker's per-bin quantities. Rows without a part number are skipped.
    ''' </summary>
    Private Sub openPickerForRepackagingItem(ByVal row As Integer)
        Try
            Dim strPartNumber As String
            Dim strLoc As String
            Dim decCurrentIssueQty As Decimal
            Dim strTransBinCode As String = String.Empty
            Dim lngTransBinId As String = String.Empty

            If Len(CStr(flxRepackagedItems(row, 1))) = 0 Then
                Exit Sub
            Else
                strLoc = CStr(flxRepackagedItems(row, 3))
                strPartNumber = CStr(flxRepackagedItems(row, 1))
                decCurrentIssueQty = CDec(flxRepackagedItems(row, 4))
            End If

            ' The picker receives this row's current assignments and every master bin for the
            ' part, in multiple add-quantity mode.
            Dim winBinPicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleAddQty, strPartNumber, strLoc, decCurrentIssueQty, listInvBinExtRIRowId.Where(Function(x) x.intRowId = row).ToList, listRIInvBinExt.Where(Function(x) x.strPartNumber = CStr(flxRepackagedItems(row, 1))).ToList, False, "", "", False, False, False, False, False, False, 0D)

            If winBinPicker.ShowDialog Then
                ' With the location unchanged, the row's old quantities are taken back out of
                ' decAvail before the picked ones are entered; on a location change the row's
                ' entries are only dropped, since AdjustPreviousLocationQty reverses them on the
                ' check path.
                If strLoc <> CStr(flxRepackagedItems(row, 18)) Then
                    listInvBinExtRIRowId.RemoveAll(Function(x) x.intRowId = row)
                Else
                    Call AdjustQtyOnRowDelete(row, GridType.RepackagingItem)
                End If

                With winBinPicker
                    listInvBinExtRIRowId.RemoveAll(Function(x) x.intRowId = row)

                    For iRow = 0 To .dtLocationBin.Rows.Count - 1
                        ' Only picker rows with a positive issue quantity are recorded; each
                        ' appends its bin code and id to comma-joined strings that start with a
                        ' comma.
                        If CDec(.dtLocationBin.Rows(iRow)("decIssueQty")) > 0 Then
                            UpdateBinQtyAssignList(row, strPartNumber, CStr(.dtLocationBin.Rows(iRow)("strBinCode")), CDec(.dtLocationBin.Rows(iRow)("decIssueQty")), CLng(.dtLocationBin.Rows(iRow)("lngBinId")), GridType.RepackagingItem)
                            strTransBinCode = strTransBinCode & "," & CStr(.dtLocationBin.Rows(iRow)("strBinCode"))
                            lngTransBinId = lngTransBinId & "," & CStr(.dtLocationBin.Rows(iRow)("lngBinId"))
                        End If
                    Next
                End With

                ' Trimming removes that leading comma, e.g. ",A1,B2" becomes "A1,B2"; if nothing
                ' was picked both strings stay empty.
                strTransBinCode = strTransBinCode.Trim(","c)
                lngTransBinId = lngTransBinId.Trim(","c)
                flxRepackagedItems(row, 19) = strTransBinCode

                ' A comma means more than one bin, shown as "<Multiple>" in column 5 while column
                ' 19 keeps the full list.
                If strTransBinCode.Contains(",") Then
                    flxRepackagedItems(row, 5) = "<Multiple>"
                Else
                    flxRepackagedItems(row, 5) = strTransBinCode
                End If

                flxRepackagedItems(row, 16) = lngTransBinId
                flxRepackagedItems(row, 17) = decCurrentIssueQty
                flxRepackagedItems(row, 18) = strLoc
                ' Drops zero-quantity entries left in the assignment list for any row, not just
                ' this one.
                listInvBinExtRIRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                ' When the column 11 flag is set, the row's UserData is cleared and its status
                ' reset to "Unassigned".
                If CBool(flxRepackagedItems(row, 11)) Then
                    flxRepackagedItems.Rows(row).UserData = Nothing
                    flxRepackagedItems(row, 10) = "Unassigned"
                End If
            Else
                ' On cancel, quantity and location revert to the committed values in columns 17
                ' and 18.
                flxRepackagedItems(row, 4) = flxRepackagedItems(row, 17)
                flxRepackagedItems(row, 3) = flxRepackagedItems(row, 18)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Records a row's quantity for one bin and moves the matching master bin's decAvail by the
    ''' difference from the row's previous quantity there. For repackaged items, decAvail 10 with a
    ''' stored 4 and a new 6 becomes 10 + 6 − 4 = 12; original items use opposite signs, giving 10 −
    ''' 6 + 4 = 8. Nothing is recorded when the bin is not in the master list.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long, ByVal type As GridType)
        If type = GridType.RepackagingItem Then
            Dim newInvBinExt As New InvBinExt
            ' The row key comes from grid column 15 and the location from column 3, not from the
            ' arguments.
            newInvBinExt.intRowId = CInt(flxRepackagedItems(row, 15))
            newInvBinExt.strPartNumber = strPartNumber
            newInvBinExt.strBinCode = strBinCode
            newInvBinExt.strLocName = CStr(flxRepackagedItems(row, 3))
            newInvBinExt.decIssueQty = decQty
            newInvBinExt.lngBinId = lngBinId
            ' Master bins are matched on part number, bin code and bin id together.
            Dim iIndex As Integer = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = newInvBinExt.strPartNumber AndAlso x.strBinCode = newInvBinExt.strBinCode AndAlso x.lngBinId = newInvBinExt.lngBinId)

            If iIndex > -1 Then
                listRIInvBinExt(iIndex).decAvail += decQty
                Dim iIndexTi As Integer = listInvBinExtRIRowId.FindIndex(Function(x) x.intRowId = newInvBinExt.intRowId AndAlso x.strPartNumber = newInvBinExt.strPartNumber AndAlso x.strBinCode = newInvBinExt.strBinCode AndAlso x.lngBinId = newInvBinExt.lngBinId)

                If iIndexTi > -1 Then
                    listRIInvBinExt(iIndex).decAvail -= listInvBinExtRIRowId(iIndexTi).decIssueQty
                    listInvBinExtRIRowId(iIndexTi).decIssueQty = decQty
                    ' The entry keeps a copy of the master bin's decAvail as it stands after the
                    ' update.
                    listInvBinExtRIRowId(iIndexTi).decAvail = listRIInvBinExt(iIndex).decAvail
                Else
                    newInvBinExt.decAvail = listRIInvBinExt(iIndex).decAvail
                    listInvBinExtRIRowId.Add(newInvBinExt)
                End If
            End If
        ElseIf type = GridType.OriginalItem Then
            Dim newInvBinExt As New InvBinExt
            newInvBinExt.intRowId = CInt(flxOriginalIItems(row, 15))
            newInvBinExt.strPartNumber = strPartNumber
            newInvBinExt.strBinCode = strBinCode
            newInvBinExt.strLocName = CStr(flxOriginalIItems(row, 3))
            newInvBinExt.decIssueQty = decQty
            newInvBinExt.lngBinId = lngBinId
            Dim iIndex As Integer = listOIInvBinExt.FindIndex(Function(x) x.strPartNumber = newInvBinExt.strPartNumber AndAlso x.strBinCode = newInvBinExt.strBinCode AndAlso x.lngBinId = newInvBinExt.lngBinId)

            If iIndex > -1 Then
                ' Original items draw stock down, so the new quantity is subtracted and any
                ' previous one added back.
                listOIInvBinExt(iIndex).decAvail -= decQty
                Dim iIndexTi As Integer = listInvBinExtOIRowId.FindIndex(Function(x) x.intRowId = newInvBinExt.intRowId AndAlso x.strPartNumber = newInvBinExt.strPartNumber AndAlso x.strBinCode = newInvBinExt.strBinCode AndAlso x.lngBinId = newInvBinExt.lngBinId)

                If iIndexTi > -1 Then
                    listOIInvBinExt(iIndex).decAvail += listInvBinExtOIRowId(iIndexTi).decIssueQty
                    listInvBinExtOIRowId(iIndexTi).decIssueQty = decQty
                    listInvBinExtOIRowId(iIndexTi).decAvail = listOIInvBinExt(iIndex).decAvail
                Else
                    newInvBinExt.decAvail = listOIInvBinExt(iIndex).decAvail
                    listInvBinExtOIRowId.Add(newInvBinExt)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses the quantities booked for the row's part at its last committed location in column
    ''' 18: added back to original-item bins, subtracted from repackaged-item bins. Entries are
    ''' matched by part and location, not by row, and stay in the assignment list for the caller to
    ''' remove.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer, ByVal type As GridType)
        If type = GridType.OriginalItem Then
            Dim strPreviousLocation As String = CStr(flxOriginalIItems(row, 18))
            Dim strPartNumber As String = CStr(flxOriginalIItems(row, 1))
            Dim listBinToAdjust As List(Of InvBinExt) = listInvBinExtOIRowId.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strPreviousLocation).ToList()

            If listBinToAdjust IsNot Nothing Then
                For Each invBinExt In listBinToAdjust
                    Dim iIndex As Integer = listOIInvBinExt.FindIndex(Function(x) x.strPartNumber = invBinExt.strPartNumber AndAlso x.strBinCode = invBinExt.strBinCode AndAlso x.lngBinId = invBinExt.lngBinId)

                    If iIndex > -1 Then
                        listOIInvBinExt(iIndex).decAvail += invBinExt.decIssueQty
                    End If
                Next
            End If
        ElseIf type = GridType.RepackagingItem Then
            Dim strPreviousLocation As String = CStr(flxRepackagedItems(row, 18))
            Dim strPartNumber As String = CStr(flxRepackagedItems(row, 1))
            Dim listBinToAdjust As List(Of InvBinExt) = listInvBinExtRIRowId.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = strPreviousLocation).ToList()

            If listBinToAdjust IsNot Nothing Then
                For Each invBinExt In listBinToAdjust
                    Dim iIndex As Integer = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = invBinExt.strPartNumber AndAlso x.strBinCode = invBinExt.strBinCode AndAlso x.lngBinId = invBinExt.lngBinId)

                    If iIndex > -1 Then
                        listRIInvBinExt(iIndex).decAvail -= invBinExt.decIssueQty
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses each deleted row's recorded quantity in the matching master bin, for both grids:
    ''' original items get it back and repackaged items lose it.
    ''' Entries are matched on intRowId equal to the row argument.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(ByVal row As Integer, ByVal type As GridType)
        If type = GridType.OriginalItem Then
            ' Matching entries stay in the assignment list; openPickerForRepackagingItem removes
            ' them right after this call.
            Dim listBinToAdjust As List(Of InvBinExt) = listInvBinExtOIRowId.Where(Function(x) x.intRowId = row).ToList()

            If listBinToAdjust IsNot Nothing Then
                For Each invBinExt In listBinToAdjust
                    Dim iIndex As Integer = listOIInvBinExt.FindIndex(Function(x) x.strPartNumber = invBinExt.strPartNumber AndAlso x.strBinCode = invBinExt.strBinCode AndAlso x.lngBinId = invBinExt.lngBinId)

                    If iIndex > -1 Then
                        listOIInvBinExt(iIndex).decAvail += invBinExt.decIssueQty
                    End If
                Next
            End If
        ElseIf type = GridType.RepackagingItem Then
            Dim listBinToAdjust As List(Of InvBinExt) = listInvBinExtRIRowId.Where(Function(x) x.intRowId = row).ToList()

            If listBinToAdjust IsNot Nothing Then
                For Each invBinExt In listBinToAdjust
                    Dim iIndex As Integer = listRIInvBinExt.FindIndex(Function(x) x.strPartNumber = invBinExt.strPartNumber AndAlso x.strBinCode = invBinExt.strBinCode AndAlso x.lngBinId = invBinExt.lngBinId)

                    If iIndex > -1 Then
                        listRIInvBinExt(iIndex).decAvail -= invBinExt.decIssueQty
                    End If
                Next
            End If
        End If
    End Sub

End Class
End Namespace
