' Manages bin assignments for the component grid (flxInventory) and the by-product grid
' (flxByProducts) on the manufacture jobs form. Each grid has two lists. listInvBinExt and
' listInvBinExtProduct hold the available bin entries with a running decAvail. listInvBinExtRowId
' and listInvBinExtRowIdProduct hold the quantities already recorded per grid row, keyed by row id
' (column 21), part, bin code, location and bin id. CheckQuantityAvailableProduct either assigns a
' by-product bin directly or falls back to OpenBinPickerProduct; the picker methods apply the
' chosen quantities through UpdateBinQtyAssignList(Product), while the Adjust and Clear methods
' back recorded quantities out of availability. Columns 19 and 20 hold the last accepted quantity
' and location, so later calls can detect a change and a cancelled picker can restore the row.
Option Strict Off
Option Explicit On

Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a by-product row's bin after an edit, choosing one of four cases in order: no bin yet,
    ''' location changed, a single bin, or several bins. The first three assign directly when a
    ''' matching entry is found. Any case that cannot decide ends in the bin picker; otherwise the
    ''' row's quantity and location become the new baseline.
    ''' </summary>
    Private Sub CheckQuantityAvailableProduct(ByVal row As Integer)
        Try
            Dim strWorkCenter As String = Me.flxByProducts(row, 4)
            Dim strPartNumber As String = Me.flxByProducts(row, 1)
            Dim decQty As Decimal = Me.flxByProducts(row, 11)
            Dim decQtyAvail As Decimal = Me.flxByProducts(row, 19)
            Dim strBinCode As String = Me.flxByProducts(row, 18)
            Dim blnBackflush As Boolean = Me.flxByProducts(row, 13)
            ' lngBinId takes column 21, the same value the other methods store as intRowId, so the
            ' lookups that use it below match on the row id.
            Dim lngBinId As Integer = Me.flxByProducts(row, 21)
            Dim index = -1
            Dim blnBinPicker As Boolean = False

            Dim strCurBinCode As String = Me.flxByProducts(row, 18)
            Dim strCurBinId As String = Me.flxByProducts(row, 17)

            ' With no bin code yet, bins allowed lets any bin at the location match; bins
            ' disallowed matches only the entry whose bin code is empty. FindIndex returns the
            ' first match in list order, so with several bins at the location the earliest entry
            ' wins.
            If (String.IsNullOrEmpty(strBinCode)) Then
                If PL_BinAllow Then
                    index = listInvBinExtProduct.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso
                                                            x.strLocName = strWorkCenter)
                Else
                    index = listInvBinExtProduct.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso
                                                           x.strLocName = strWorkCenter AndAlso
                                                           x.strBinCode = String.Empty)
                End If
                If index > -1 Then
                    ' Columns 18 and 9 get the bin code and column 17 the bin id, the same cells
                    ' OpenBinPickerProduct fills for a single chosen bin.
                    Me.flxByProducts(row, 18) = listInvBinExtProduct(index).strBinCode
                    Me.flxByProducts(row, 9) = listInvBinExtProduct(index).strBinCode
                    Me.flxByProducts(row, 17) = listInvBinExtProduct(index).lngBinId
                    UpdateBinQtyAssignListProduct(row, strPartNumber, listInvBinExtProduct(index).strBinCode, decQty, listInvBinExtProduct(index).lngBinId)
                Else
                    ' With no match, the picker opens only when bins are allowed; otherwise the
                    ' row keeps no bin and its quantity is simply accepted below.
                    If PL_BinAllow Then
                        blnBinPicker = True
                    End If
                End If
            ElseIf strWorkCenter <> CStr(Me.flxByProducts(row, 20)) Then
                ' This must run before column 20 is overwritten at the end, because
                ' AdjustPreviousLocationQtyProduct finds the entries to back out by the old
                ' location in column 20.
                AdjustPreviousLocationQtyProduct(row)
                If PL_BinAllow Then
                    index = listInvBinExtProduct.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso
                                                           x.strLocName = strWorkCenter)
                Else
                    index = listInvBinExtProduct.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso
                                                           x.strLocName = strWorkCenter AndAlso
                                                           x.strBinCode = String.Empty)

                End If
                If index > -1 Then
                    Me.flxByProducts(row, 18) = listInvBinExtProduct(index).strBinCode
                    Me.flxByProducts(row, 9) = listInvBinExtProduct(index).strBinCode
                    Me.flxByProducts(row, 17) = listInvBinExtProduct(index).lngBinId
                    ' Drops this row's recorded entries, whose quantities were just backed out, so
                    ' the next call adds a fresh entry instead of netting against the old one.
                    listInvBinExtRowIdProduct.RemoveAll(Function(x) x.intRowId = Me.flxByProducts(row, 21))
                    UpdateBinQtyAssignListProduct(row, strPartNumber, listInvBinExtProduct(index).strBinCode, decQty, listInvBinExtProduct(index).lngBinId)
                    ' A backflushed row whose quantity differs from the last accepted one in
                    ' column 19 is marked "Unassigned" in column 12.
                    If CBool(Me.flxByProducts(row, 13)) And decQty <> decQtyAvail Then
                        Me.flxByProducts(row, 12) = "Unassigned"
                    End If
                Else
                    If PL_BinAllow Then
                        blnBinPicker = True
                    End If
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(Me.flxByProducts(row, 17)), 0, Me.flxByProducts(row, 17))).Contains(",") Then
                ' lngRowId takes the bin id from column 17 and serves as the bin id of the old
                ' assignment in the zeroing call below.
                Dim lngRowId As Long = Me.flxByProducts(row, 17)
                ' Direct reassignment happens only when exactly one recorded entry exists for this
                ' row; none or several go to the picker when bins are allowed.
                If listInvBinExtRowIdProduct.Where(Function(x) x.intRowId = lngBinId).ToList.Count = 1 Then
                    If PL_BinAllow Then
                        index = listInvBinExtProduct.FindIndex(Function(x) x.intRowId = lngBinId)
                    Else
                        index = listInvBinExtProduct.FindIndex(Function(x) x.intRowId = lngBinId AndAlso
                                                           x.strBinCode = strBinCode)
                    End If
                    If index > -1 Then
                        Me.flxByProducts(row, 18) = listInvBinExtProduct(index).strBinCode
                        Me.flxByProducts(row, 9) = listInvBinExtProduct(index).strBinCode
                        Me.flxByProducts(row, 17) = listInvBinExtProduct(index).lngBinId

                        ' Recording 0 against the old bin first nets its previous quantity out of
                        ' availability (e.g. decAvail 12 with 6 recorded becomes 12 + 0 - 6 = 6
                        ' when not reversing). The entry is then removed and the new quantity
                        ' recorded against the found bin.
                        UpdateBinQtyAssignListProduct(row, strPartNumber, strBinCode, 0, lngRowId)
                        listInvBinExtRowIdProduct.RemoveAll(Function(x) x.intRowId = lngBinId)
                        UpdateBinQtyAssignListProduct(row, strPartNumber, listInvBinExtProduct(index).strBinCode, decQty, listInvBinExtProduct(index).lngBinId)

                        If CBool(Me.flxByProducts(row, 13)) And decQty <> decQtyAvail Then
                            Me.flxByProducts(row, 12) = "Unassigned"
                        End If
                    Else
                        If PL_BinAllow Then
                            blnBinPicker = True
                        End If
                    End If
                Else
                    If PL_BinAllow Then
                        blnBinPicker = True
                    End If
                End If
            Else
                ' With several bins assigned, only a change in the total quantity reopens the
                ' picker; an unchanged total keeps the existing split.
                If decQty <> CDec(Me.flxByProducts(row, 19)) Then
                    blnBinPicker = True
                End If
            End If

            ' The picker sets or restores columns 19 and 20 itself, so the baseline is written
            ' here only when no picker was needed.
            If blnBinPicker Then
                OpenBinPickerProduct(row)
            Else
                Me.flxByProducts(row, 19) = decQty
                Me.flxByProducts(row, 20) = strWorkCenter
            End If

        Catch ex As Exception
            ' Any failure shows the error dialog and closes the whole form, not just this row's
            ' edit.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' SD-625 Component Location from Job Materials Tab on the Manufacture to Stock window should be visible
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks>Pass the line number of the item for bin picker</remarks>
    Private Sub OpenBinPicker(ByVal row As Integer)
        ' The chosen quantities are applied through UpdateBinQtyAssignList, and the row's bin
        ' cells are rebuilt from the picker's dtLocationBin. On cancel the quantity and column 4
        ' are restored from the baseline in columns 19 and 20.
        Try
            ' Rows without a part number in column 2 never open the picker.
            If Len(CStr(Me.flxInventory(row, 2))) = 0 Then
                Exit Sub
            End If

            ' Despite its name, strPreviousPartNumber holds column 4, the value
            ' UpdateBinQtyAssignList stores as strLocName.
            Dim strPreviousPartNumber As String = Me.flxInventory(row, 4)
            Dim strPartNumber As String = Me.flxInventory(row, 2)
            Dim decIssueQty As Decimal = Me.flxInventory(row, 14)
            Dim strBins As String = String.Empty
            Dim strBinIds As String = String.Empty

            ' The picker receives only this row's recorded issues and available entries, both
            ' filtered on the row id in column 21.
            Dim winBinPicker As winInvLocBinPicker = New winInvLocBinPicker _
            (InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strPreviousPartNumber, decIssueQty _
             , listInvBinExtRowId.Where(Function(x) x.intRowId = Me.flxInventory(row, 21)).ToList _
             , listInvBinExt.Where(Function(x) x.intRowId = Me.flxInventory(row, 21)).ToList _
             , False, "", "", False, False, False, False, False, False, 0D)

            If winBinPicker.ShowDialog Then
                ' When column 4 differs from the accepted value in column 20, the row's old
                ' recorded entries are dropped, so the picker's quantities are added fresh instead
                ' of netted against them.
                If strPreviousPartNumber <> CStr(Me.flxInventory(row, 20)) Then
                    listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = Me.flxInventory(row, 21))
                End If
                'reset first the quantity
                With winBinPicker
                    ' Every picker row goes through UpdateBinQtyAssignList, including zero rows,
                    ' so a bin cut to 0 has its earlier quantity netted out. Only bins with a
                    ' positive quantity are listed.
                    For i = 0 To .dtLocationBin.Rows.Count - 1
                        UpdateBinQtyAssignList(row, strPartNumber, .dtLocationBin.Rows(i).Item("strBinCode"), .dtLocationBin.Rows(i).Item("decIssueQty"), .dtLocationBin.Rows(i).Item("lngBinId"))
                        If CDec(.dtLocationBin.Rows(i).Item("decIssueQty")) > 0 Then
                            strBins = strBins + "," + CStr(.dtLocationBin.Rows(i).Item("strBinCode"))
                            strBinIds = strBinIds + "," + CStr(.dtLocationBin.Rows(i).Item("lngBinId"))
                        End If
                    Next
                End With

                ' Strips the leading comma from the lists. For example, rows A=2, B=0, C=3 give
                ' ",A,C", which becomes "A,C", so column 9 shows "<Multiple>"; a single bin shows
                ' its own code, and no bins leaves it empty.
                strBins = strBins.Trim(","c)
                strBinIds = strBinIds.Trim(","c)
                Me.flxInventory(row, 18) = strBins
                If strBins.Contains(",") Then
                    Me.flxInventory(row, 9) = "<Multiple>"
                Else
                    Me.flxInventory(row, 9) = strBins
                End If
                Me.flxInventory(row, 17) = strBinIds
                Me.flxInventory(row, 19) = decIssueQty
                Me.flxInventory(row, 20) = strPreviousPartNumber
                ' Removes zero-quantity recorded entries for every row, not just this one.
                listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)
                ' For a backflushed row, the row's UserData is cleared and column 12 is marked
                ' "Unassigned".
                If Me.flxInventory(row, 13) Then
                    Me.flxInventory.Rows(row).UserData = Nothing
                    Me.flxInventory(row, 12) = "Unassigned"
                End If
            Else
                ' Cancel puts back the quantity and column 4 value that were last accepted.
                Me.flxInventory(row, 14) = Me.flxInventory(row, 19)
                Me.flxInventory(row, 4) = Me.flxInventory(row, 20)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' SD-621 enable Product BIN Picker
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks>Pass the line number of the item for bin picker</remarks>
    Private Sub OpenBinPickerProduct(ByVal row As Integer)
        ' Mirrors OpenBinPicker for the by-product grid: part number in column 1, quantity in
        ' column 11 and location in column 4. It uses the Product lists and
        ' UpdateBinQtyAssignListProduct.
        Try
            If Len(CStr(Me.flxByProducts(row, 1))) = 0 Then
                Exit Sub
            End If

            Dim strPreviousPartNumber As String = Me.flxByProducts(row, 4)
            Dim strPartNumber As String = Me.flxByProducts(row, 1)
            Dim decIssueQty As Decimal = Me.flxByProducts(row, 11)
            Dim strBins As String = String.Empty
            Dim strBinIds As String = String.Empty

            ' The picker receives only the recorded issues and available entries whose row id
            ' matches column 21.
            Dim winBinPicker As winInvLocBinPicker = New winInvLocBinPicker _
            (InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strPreviousPartNumber, decIssueQty _
             , listInvBinExtRowIdProduct.Where(Function(x) x.intRowId = Me.flxByProducts(row, 21)).ToList _
             , listInvBinExtProduct.Where(Function(x) x.intRowId = Me.flxByProducts(row, 21)).ToList _
             , False, "", "", False, False, False, False, False, False, 0D)

            If winBinPicker.ShowDialog Then
                ' A location differing from the accepted one in column 20 discards the row's
                ' recorded entries before the picker's quantities are applied.
                If strPreviousPartNumber <> CStr(Me.flxByProducts(row, 20)) Then
                    listInvBinExtRowIdProduct.RemoveAll(Function(x) x.intRowId = Me.flxByProducts(row, 21))
                End If
                'reset first the quantity
                With winBinPicker
                    ' Zero rows are applied too, so a bin cut to 0 is netted out of availability;
                    ' only positive rows enter the bin lists.
                    For i = 0 To .dtLocationBin.Rows.Count - 1
                        UpdateBinQtyAssignListProduct(row, strPartNumber, .dtLocationBin.Rows(i).Item("strBinCode"), .dtLocationBin.Rows(i).Item("decIssueQty"), .dtLocationBin.Rows(i).Item("lngBinId"))
                        If CDec(.dtLocationBin.Rows(i).Item("decIssueQty")) > 0 Then
                            strBins = strBins + "," + CStr(.dtLocationBin.Rows(i).Item("strBinCode"))
                            strBinIds = strBinIds + "," + CStr(.dtLocationBin.Rows(i).Item("lngBinId"))
                        End If
                    Next
                End With

                strBins = strBins.Trim(","c)
                strBinIds = strBinIds.Trim(","c)
                Me.flxByProducts(row, 18) = strBins
                If strBins.Contains(",") Then
                    Me.flxByProducts(row, 9) = "<Multiple>"
                Else
                    Me.flxByProducts(row, 9) = strBins
                End If

                Me.flxByProducts(row, 17) = strBinIds
                Me.flxByProducts(row, 19) = decIssueQty
                Me.flxByProducts(row, 20) = strPreviousPartNumber
                ' Zero-quantity entries are removed from every by-product row's records.
                listInvBinExtRowIdProduct.RemoveAll(Function(x) x.decIssueQty = 0)
                If Me.flxByProducts(row, 13) Then
                    Me.flxByProducts.Rows(row).UserData = Nothing
                    Me.flxByProducts(row, 12) = "Unassigned"
                End If
            Else
                ' Cancel restores the quantity and location from the last accepted values in
                ' columns 19 and 20.
                Me.flxByProducts(row, 11) = Me.flxByProducts(row, 19)
                Me.flxByProducts(row, 4) = Me.flxByProducts(row, 20)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This is a Material listbox 
    ''' All lines in list box is for part number
    ''' QtyRequired is for how many of the part number is issued
    ''' </summary>
    ''' <param name="strPartNumber"></param>
    ''' <param name="strBinCode"></param>
    ''' <param name="decQty"></param>
    ''' <remarks></remarks>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        ' The key comes from the row id (column 21), part, bin code, location (column 4) and bin
        ' id; all five must match an available entry.
        Dim obj As New InvBinExt()
        obj.intRowId = Me.flxInventory(row, 21)
        obj.strPartNumber = strPartNumber
        obj.strBinCode = strBinCode
        obj.strLocName = Me.flxInventory(row, 4)
        obj.decIssueQty = decQty
        obj.lngBinId = lngBinId

        Dim index = listInvBinExt.FindIndex(Function(x) x.intRowId = obj.intRowId AndAlso
                                                        x.strPartNumber = obj.strPartNumber AndAlso
                                                        x.strBinCode = obj.strBinCode AndAlso
                                                        x.strLocName = obj.strLocName AndAlso
                                                        x.lngBinId = obj.lngBinId)
        ' If no available entry has this key, nothing is recorded and availability is unchanged.
        If index > -1 Then

            ' When not reversing, the new quantity is added to decAvail; blnReversal subtracts it
            ' instead.
            If blnReversal Then
                listInvBinExt(index).decAvail -= decQty
            Else
                listInvBinExt(index).decAvail += decQty

            End If

            Dim Index2 = listInvBinExtRowId.FindIndex(Function(x) x.intRowId = obj.intRowId AndAlso
                                                                  x.strPartNumber = obj.strPartNumber AndAlso
                                                                  x.strBinCode = obj.strBinCode AndAlso
                                                                  x.strLocName = obj.strLocName AndAlso
                                                                  x.lngBinId = obj.lngBinId)
            ' If a record already exists, its old quantity is taken back, so decAvail moves by new
            ' minus old. For example, decAvail 10 with 4 recorded and a new quantity of 6 gives 10
            ' + 6 - 4 = 12, and the record stores 6 and snapshot 12.
            If Index2 > -1 Then

                If blnReversal Then
                    listInvBinExt(index).decAvail = listInvBinExt(index).decAvail + listInvBinExtRowId(Index2).decIssueQty
                Else
                    listInvBinExt(index).decAvail = listInvBinExt(index).decAvail - listInvBinExtRowId(Index2).decIssueQty
                End If

                listInvBinExtRowId(Index2).decIssueQty = decQty
                listInvBinExtRowId(Index2).decAvail = listInvBinExt(index).decAvail

            Else
                ' A first assignment records the quantity along with a snapshot of the
                ' availability just updated.
                obj.decAvail = listInvBinExt(index).decAvail
                listInvBinExtRowId.Add(obj)

            End If
        End If
    End Sub

    ''' <summary>
    ''' This is a Products listbox 
    ''' All lines in list box is for part number
    ''' QtyRequired is for how many of the part number is issued
    ''' </summary>
    ''' <param name="strPartNumber"></param>
    ''' <param name="strBinCode"></param>
    ''' <param name="decQty"></param>
    ''' <remarks></remarks>
    Private Sub UpdateBinQtyAssignListProduct(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        ' Same key as UpdateBinQtyAssignList, read from flxByProducts columns 21 and 4 and checked
        ' against the Product lists.
        Dim obj As New InvBinExt()
        obj.intRowId = Me.flxByProducts(row, 21)
        obj.strPartNumber = strPartNumber
        obj.strBinCode = strBinCode
        obj.strLocName = Me.flxByProducts(row, 4)
        obj.decIssueQty = decQty
        obj.lngBinId = lngBinId

        Dim index = listInvBinExtProduct.FindIndex(Function(x) x.intRowId = obj.intRowId AndAlso
                                                        x.strPartNumber = obj.strPartNumber AndAlso
                                                        x.strBinCode = obj.strBinCode AndAlso
                                                        x.strLocName = obj.strLocName AndAlso
                                                        x.lngBinId = obj.lngBinId)
        If index > -1 Then

            ' The sign of the change follows blnReversal, as in the component version.
            If blnReversal Then
                listInvBinExtProduct(index).decAvail -= decQty
            Else
                listInvBinExtProduct(index).decAvail += decQty

            End If

            Dim Index2 = listInvBinExtRowIdProduct.FindIndex(Function(x) x.intRowId = obj.intRowId AndAlso
                                                                  x.strPartNumber = obj.strPartNumber AndAlso
                                                                  x.strBinCode = obj.strBinCode AndAlso
                                                                  x.strLocName = obj.strLocName AndAlso
                                                                  x.lngBinId = obj.lngBinId)
            If Index2 > -1 Then

                ' An existing record has its old quantity taken back, so availability changes only
                ' by the difference and the record holds the new quantity.
                If blnReversal Then
                    listInvBinExtProduct(index).decAvail = listInvBinExtProduct(index).decAvail + listInvBinExtRowIdProduct(Index2).decIssueQty
                Else
                    listInvBinExtProduct(index).decAvail = listInvBinExtProduct(index).decAvail - listInvBinExtRowIdProduct(Index2).decIssueQty
                End If

                listInvBinExtRowIdProduct(Index2).decIssueQty = decQty
                listInvBinExtRowIdProduct(Index2).decAvail = listInvBinExtProduct(index).decAvail

            Else
                obj.decAvail = listInvBinExtProduct(index).decAvail
                listInvBinExtRowIdProduct.Add(obj)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Subtracts recorded quantities from the matching available entries whenever the record's part
    ''' equals column 20 and differs from column 2. It does not filter on row id or check
    ''' blnReversal, and the records themselves stay in the list.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer)
        Dim _strPreviousPartNumber As String = Me.flxInventory(row, 20)
        Dim _strPartNumber As String = Me.flxInventory(row, 2)
        ' Records whose part equals column 20 but differs from column 2 are selected from every
        ' row, not just this one.
        Dim obj = listInvBinExtRowId.Where(Function(x) x.strPartNumber = _strPreviousPartNumber AndAlso
                                                      x.strPartNumber <> _strPartNumber).ToList
        If Not obj Is Nothing Then
            For Each item In obj
                Dim index = listInvBinExt.FindIndex(Function(x) x.intRowId = item.intRowId AndAlso
                                                    x.strPartNumber = item.strPartNumber AndAlso
                                                    x.strBinCode = item.strBinCode AndAlso
                                                    x.strLocName = item.strLocName AndAlso
                                                    x.lngBinId = item.lngBinId)
                If index > -1 Then
                    listInvBinExt(index).decAvail -= item.decIssueQty
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Backs out from product stock availability this by-product row's recorded issues at the
    ''' location held in column 20. The recorded entries themselves are left in the list.
    ''' </summary>
    Private Sub AdjustPreviousLocationQtyProduct(ByVal row As Integer)
        ' Column 20 holds the location last accepted for this row; the caller changes the location
        ' cell before calling, so column 20 still names the old one.
        Dim _strPreviousLocation As String = CStr(Me.flxByProducts(row, 20))
        Dim _intRowId As Integer = Me.flxByProducts(row, 21)
        ' ToList takes a snapshot, so the loop reads a fixed set of this row's records at that
        ' location.
        For Each item In listInvBinExtRowIdProduct.Where(Function(x) x.intRowId = _intRowId AndAlso
                                                                     x.strLocName = _strPreviousLocation).ToList
            Dim index = listInvBinExtProduct.FindIndex(Function(x) x.intRowId = item.intRowId AndAlso
                                                       x.strPartNumber = item.strPartNumber AndAlso
                                                       x.strBinCode = item.strBinCode AndAlso
                                                       x.strLocName = item.strLocName AndAlso
                                                       x.lngBinId = item.lngBinId)
            If index > -1 Then
                ' The sign is the opposite of UpdateBinQtyAssignListProduct's, so this undoes what
                ' that method added. For example, 5 recorded earlier raised decAvail from 10 to
                ' 15, and this brings it back to 10.
                If blnReversal Then
                    listInvBinExtProduct(index).decAvail += item.decIssueQty
                Else
                    listInvBinExtProduct(index).decAvail -= item.decIssueQty
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Backs all of a component row's recorded quantities out of availability and then forgets
    ''' them; no blnReversal check is made.
    ''' </summary>
    Private Sub ClearBinQty(ByVal row As Integer)
        Dim rowId As Integer = Me.flxInventory(row, 21)
        ' Selects the records for this row id from column 21, whatever their part or location.
        Dim obj = listInvBinExtRowId.Where(Function(x) x.intRowId = rowId).ToList
        If Not obj Is Nothing Then
            For Each item In obj
                Dim index = listInvBinExt.FindIndex(Function(x) x.intRowId = item.intRowId AndAlso
                                                    x.strPartNumber = item.strPartNumber AndAlso
                                                    x.strBinCode = item.strBinCode AndAlso
                                                    x.strLocName = item.strLocName AndAlso
                                                    x.lngBinId = item.lngBinId)
                If index > -1 Then
                    ' Each record's quantity is subtracted from the available entry with the same
                    ' five-part key; records without such an entry are skipped.
                    listInvBinExt(index).decAvail -= item.decIssueQty
                End If
            Next
        End If
        ' Removal comes after the loop, so every record is used for the adjustment before it is
        ' dropped.
        listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = rowId)
    End Sub
End Class
End Namespace
