' Handles bin-level stock assignment for inventory rows in the flxInventory grid when
' manufacturing WIP is posted as an issue or a return. getAllBinItems loads the bins a row may
' draw from into listInvBinExt, where each entry also carries a running available quantity, and
' listInvBinExtRowId records what each row has currently booked against each bin.
' CheckQuantityAvailable compares a row's live values with the values last applied. It then either
' settles on a single bin by itself or hands the row to OpenBinPicker. Both routes book quantities
' through UpdateBinQtyAssignList, which nets the previously booked amount back out so that
' repeated edits are not double-counted, and AdjustPreviousLocationQty gives stock back to the old
' location's bins when a row's location changes. Columns 19, 20 and 21 hold the qty, location and
' qty type last applied, and the code compares them with the live columns to detect edits.
Imports NorreLio.Palladium.DataAccess
Imports C1.Win.C1FlexGrid
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits Form


#Region "Data Entry Functions"


    ''' <summary>
    ''' Searches for the bins allowed for a part at a location and appends them, tagged with the row
    ''' id and doc id, to listInvBinExt. The search is limited to the current user's bins unless
    ''' that user is the default user. When bins are enforced and nothing is found, an exception
    ''' explains why, and the dialog shown in the Catch reports it.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try

            Dim listInvBinExtByUser As New List(Of InvBinExt)
            Dim isUserNonDefault As Boolean = False
            Dim binItem As New InvBinExt
            binItem.bitAllowed = True
            binItem.strPartNumber = strPartNumber
            binItem.strLocName = strLocName
            binItem.intRowId = intRowId
            binItem.strDocId = strDocId
            ' A non-default user's search is filtered by user name, so only bins configured for
            ' that user come back.
            If Not PL_oCurrentUser.IsDefaultUser Then
                isUserNonDefault = True
                binItem.strUserName = PL_oCurrentUser.UserName
            End If

            ' listInvBinExtTemp keeps this result.
            listInvBinExtTemp = dal.BinExt_Search(binItem, String.Empty)
            ' An empty result only counts as an error when bin tracking is on (PL_BinAllow);
            ' otherwise the loop below simply adds nothing.
            If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                If (isUserNonDefault = True) Then
                    'Rebind to see if user is configured but-no inventory
                    binItem.strUserName = Nothing
                    ' Repeats the same search without the user filter. If bins exist there, the
                    ' part is stocked, but not in bins this user may use.
                    listInvBinExtByUser = dal.BinExt_Search(binItem, String.Empty)

                    If listInvBinExtByUser.Count > 0 Then
                        ' Reports a privilege problem rather than a missing setup, and names only
                        ' the first bin found, e.g. "Bin Location Security Enforced: Bin Location
                        ' - A1" when the unfiltered search returns A1 and B2.
                        Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExtByUser.Item(0).strBinCode)
                    End If

                    Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                Else
                    Throw New InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If

            End If

            ' Each returned bin is stamped with the caller's row id and doc id so later FindIndex
            ' lookups can match it to its grid row. Entries are appended, so calling this again
            ' for the same row adds further entries.
            For Each ibeItem As InvBinExt In listInvBinExtTemp
                ibeItem.intRowId = intRowId
                ibeItem.strDocId = strDocId
                listInvBinExt.Add(ibeItem)

            Next

        Catch ex As Exception
            ' The error is shown and swallowed, so the caller continues. When the exception fires
            ' before the loop, listInvBinExt is left unchanged.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
    ''' <summary>
    ''' Settles which bin or bins a row's issue or return qty comes from after an edit. Three cases
    ''' are handled: no bin assigned yet (column 22 empty), a changed location (column 4 differs
    ''' from column 20), or the same location. When one bin can be found, it is booked directly;
    ''' otherwise the bin picker opens. Only when no picker is needed are the applied qty, location
    ''' and type recorded in columns 19 to 21.
    ''' </summary>
    Private Sub CheckQuantityAvailable(ByVal row As Integer)
        Try

            'If user changes the RB to Issue after selecting a return Qty
            If PL_BinAllow And (flxInventory(row, 21) Is Nothing OrElse CInt(flxInventory(row, 21)) <> enumCurrentQtyType) Then
                ' Runs when the qty type applied last (column 21) is missing or differs from the
                ' current one, e.g. the user switched from return to issue after entering a return
                ' qty.
                ClearBinQty(row, False)
            End If

            Dim strLocName As String = CStr(flxInventory(row, 4))
            Dim strPartNumber As String = CStr(flxInventory(row, 2))
            Dim issueQty As Decimal
            ' Reads the qty from column 8 for an issue or column 9 for a return. Any other type
            ' leaves issueQty at 0.
            If enumCurrentQtyType = EnumQtyType.IssueQty Then
                issueQty = CDec(flxInventory(row, 8))
            ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                issueQty = CDec(flxInventory(row, 9))
            End If
            Dim lngAvail As Decimal = CDec(flxInventory(row, 19))
            Dim strDefaultBin As String = CStr(flxInventory(row, 22))
            Dim IsPartOfAssembly As Boolean = CBool(flxInventory(row, 15))
            Dim strDocId As String = CStr(flxInventory(row, 17))
            Dim i As Integer = -1
            Dim isBinPickerNeeded As Boolean = False

            Dim previousStrLocName As String = CStr(flxInventory(row, 22))
            Dim strPrevBinCode As String = CStr(flxInventory(row, 18))


            ' No bin has been assigned to this row yet.
            If String.IsNullOrEmpty(strDefaultBin) Then


                If PL_BinAllow Then

                    ' For an issue, the lookups go from narrow to wide: bin code plus grid row
                    ' plus doc id, then bin code plus row, and finally a row that has exactly one
                    ' non-blank bin is given that bin.
                    If enumCurrentQtyType = EnumQtyType.IssueQty Then
                        i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row AndAlso x.strDocId = strDocId)
                        If (i < 0) Then
                            i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row)
                            If (i < 0) Then
                                If listInvBinExt.Where(Function(x) x.strBinCode <> "" AndAlso x.intRowId = row).Count = 1 Then
                                    i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.intRowId = row)
                                End If
                            End If
                        End If
                    ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then

                        ' For a return, the fallbacks widen beyond the row: bin code plus row,
                        ' then bin code in any row, then the sole non-blank bin in the whole list.
                        i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row)
                        If (i < 0) Then
                            i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin)
                            If (i < 0) Then
                                If listInvBinExt.Where(Function(x) x.strBinCode <> "").Count = 1 Then
                                    i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "")
                                End If
                            End If
                        End If

                    End If

                Else
                    ' Without bin tracking, the match uses location and part number for this row,
                    ' with the doc id tried first.
                    i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row AndAlso x.strDocId = strDocId)
                    If (i < 0) Then
                        i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                        If (i < 0) Then
                            If listInvBinExt.Where(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row).Count = 1 Then
                                i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                            End If
                        End If
                    End If

                End If

                ' A match writes the bin code to columns 22 and 13 and the bin id to column 18,
                ' then books issueQty against that bin.
                If (i > -1) Then
                    flxInventory(row, 22) = listInvBinExt.Item(i).strBinCode
                    flxInventory(row, 13) = listInvBinExt.Item(i).strBinCode
                    flxInventory(row, 18) = listInvBinExt.Item(i).lngBinId

                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt.Item(i).strBinCode, issueQty, listInvBinExt.Item(i).lngBinId)

                Else
                    ' When bins are enforced and no single bin could be chosen, the user must
                    ' pick. Without enforcement, the row is recorded with no bin.
                    If PL_BinAllow Then
                        isBinPickerNeeded = True
                    End If

                End If
            ElseIf strLocName <> CStr(flxInventory(row, 20)) Then
                ' First gives back to the previous location's bins whatever this row had booked
                ' there, before any bin at the new location is chosen.
                AdjustPreviousLocationQty(row) ' Added to adjust qty when change in part#, strLocation 
                If PL_BinAllow Then
                    If enumCurrentQtyType = EnumQtyType.IssueQty Then
                        ' Every lookup here requires a non-blank bin code at the new location for
                        ' this part. An issue narrows by row and doc id, while a return may fall
                        ' back to any row's bin for the part.
                        i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row AndAlso x.strDocId = strDocId)
                        If (i < 0) Then
                            i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                            If (i < 0) Then
                                If listInvBinExt.Where(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row).Count = 1 Then
                                    i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                                End If
                            End If
                        End If
                    ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                        i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                        If (i < 0) Then
                            i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber)
                            If (i < 0) Then
                                If listInvBinExt.Where(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber).Count = 1 Then
                                    i = listInvBinExt.FindIndex(Function(x) x.strBinCode <> "" AndAlso x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Without bin tracking, the match uses location, part number and row, trying
                    ' the doc id first, as in the unassigned case.
                    i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row AndAlso x.strDocId = strDocId)
                    If (i < 0) Then
                        i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                        If (i < 0) Then
                            If listInvBinExt.Where(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row).Count = 1 Then
                                i = listInvBinExt.FindIndex(Function(x) x.strLocName = strLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = row)
                            End If
                        End If
                    End If

                End If
                If (i > -1) Then
                    flxInventory(row, 22) = listInvBinExt.Item(i).strBinCode
                    flxInventory(row, 13) = listInvBinExt.Item(i).strBinCode
                    flxInventory(row, 18) = listInvBinExt.Item(i).lngBinId
                    ' Drops the bookings keyed by this row's column 17 value, so only the new
                    ' location's booking below remains for the row.
                    listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = Convert.ToInt32(flxInventory(row, 17)))
                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt.Item(i).strBinCode, issueQty, listInvBinExt.Item(i).lngBinId)
                    'Add Unassigned if new Part# is of an assembly
                    If (CBool(flxInventory(row, 15))) And (issueQty <> CDec(flxInventory(row, 19))) Then
                        ' Column 19 still holds the qty applied last at this point, so this marks
                        ' an assembly row as unassigned whenever its qty changed.
                        flxInventory(row, 14) = "Unassigned"
                    End If
                Else
                    If PL_BinAllow Then
                        isBinPickerNeeded = True
                    End If
                End If


            Else

                ' An empty column 18 becomes "0". Column 18 holds a comma-separated list when
                ' several bins were picked, e.g. "12,15".
                Dim BinCodeString As String = CStr(IIf(String.IsNullOrEmpty(CStr(flxInventory(row, 18))), 0, flxInventory(row, 18)))
                ' A single bin id: the row's bin is re-booked directly, but only when the row has
                ' exactly one booking. Zero or several bookings send the row to the picker.
                If Not BinCodeString.Contains(",") Then

                    Dim lngBinCodeId As Long = CLng(flxInventory(row, 18))

                    If listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList().Count = 1 Then
                        If PL_BinAllow Then
                            If enumCurrentQtyType = EnumQtyType.IssueQty Then
                                ' The row's own bin code from column 22 is matched.
                                i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row AndAlso x.strDocId = strDocId)
                            ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                                ' For a return, the doc id is not required to match.
                                i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row)
                            End If

                        Else
                            ' Without bin tracking, the lookup is still by the bin code in column
                            ' 22 for this row.
                            i = listInvBinExt.FindIndex(Function(x) x.strBinCode = strDefaultBin AndAlso x.intRowId = row)
                        End If

                        If (i > -1) Then
                            flxInventory(row, 22) = listInvBinExt.Item(i).strBinCode
                            flxInventory(row, 13) = listInvBinExt.Item(i).strBinCode
                            flxInventory(row, 18) = listInvBinExt.Item(i).lngBinId
                            ' Books the new qty against the bin code and the bin id that the row
                            ' held before this call, with UpdateBinQtyAssignList netting out the
                            ' earlier booking.
                            UpdateBinQtyAssignList(row, strPartNumber, strDefaultBin, issueQty, lngBinCodeId)
                            'Add Unassigned if new Qty is part of an assembly
                            If (CBool(flxInventory(row, 15))) And (issueQty <> CDec(flxInventory(row, 19))) Then
                                flxInventory(row, 14) = "Unassigned"
                            End If
                        Else
                            If PL_BinAllow Then
                                isBinPickerNeeded = True
                            End If
                        End If
                    Else
                        If PL_BinAllow Then
                            isBinPickerNeeded = True
                        End If
                    End If

                ElseIf issueQty <> CDec(flxInventory(row, 19)) Then 'or send to the picker

                    ' With several bins assigned, a changed qty cannot be split automatically, so
                    ' the picker is opened. An unchanged qty leaves the split as it is.
                    isBinPickerNeeded = True
                End If



            End If

            If isBinPickerNeeded Then
                ' OpenBinPicker sets columns 19 and 20 itself on OK and restores the edited cells
                ' on cancel, so the recording below is skipped.
                Me.OpenBinPicker(row)
                Exit Sub
            End If


            ' These become the "last applied" values that the next call compares against.
            flxInventory(row, 19) = issueQty
            flxInventory(row, 20) = strLocName
            flxInventory(row, 21) = enumCurrentQtyType

        Catch ex As Exception
            ' Any failure here closes the form after the error dialog is shown.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()

        End Try
    End Sub


    ''' <summary>
    ''' Opens the multi-bin picker for a row with the bookings and bins already held for it. On OK,
    ''' it books each bin's chosen qty and writes the bin list to the grid. On cancel, it puts back
    ''' the qty and location from the values last applied.
    ''' </summary>
    Private Sub OpenBinPicker(ByVal row As Integer)
        Try
            Dim strLocName As String
            ' Rows without a part number are ignored.
            If (Len(CStr(flxInventory(row, 2))) = 0) Then Exit Sub
            strLocName = CStr(flxInventory(row, 4))
            Dim strPartNumber As String
            strPartNumber = CStr(flxInventory(row, 2))
            Dim currentQty As Decimal

            ' The qty type is taken from whichever of issue (column 8) or return (column 9) is
            ' positive, with issue checked first. When neither is positive, the current type is
            ' kept.
            If CDec(flxInventory(row, 8)) > 0 Then
                enumCurrentQtyType = EnumQtyType.IssueQty
            ElseIf CDec(flxInventory(row, 9)) > 0 Then
                enumCurrentQtyType = EnumQtyType.ReturnQty
            End If

            If enumCurrentQtyType = EnumQtyType.IssueQty Then
                currentQty = CDec(flxInventory(row, 8))

            ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                currentQty = CDec(flxInventory(row, 9))

            End If

            Dim CurrentBinCodes As String = String.Empty
            Dim CurrentBinIds As String = String.Empty
            ' Only this row's bookings and bin entries, filtered by grid row index, are passed to
            ' the picker.
            Dim winInvLocBinPicker As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strPartNumber, strLocName, currentQty, listInvBinExtRowId.Where(Function(x) x.intRowId = row).ToList(), listInvBinExt.Where(Function(x) x.intRowId = row).ToList(), False, "", "", False, False, False, False, False, False, 0D)
            If (winInvLocBinPicker.ShowDialog()) Then

                'Populate the listInvBinExtRowId list , so that when pause and edit happends , the old container is tracked here and disposed 

                If strLocName <> CStr(flxInventory(row, 20)) Then
                    ' On a location change, the row's bookings for the old location are dropped,
                    ' so those from the picker are the only ones left.
                    listInvBinExtRowId.RemoveAll(Function(x) x.intRowId = row)
                End If


                ' Every row the picker returns is booked, including zero quantities. Only bins
                ' with a positive qty are added to the code and id lists.
                For i As Integer = 0 To winInvLocBinPicker.dtLocationBin.Rows.Count - 1
                    UpdateBinQtyAssignList(row, strPartNumber, CStr(winInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode")), CDec(winInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")), CLng(winInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId")))
                    If (CDec(winInvLocBinPicker.dtLocationBin.Rows(i)("decIssueQty")) > 0) Then
                        CurrentBinCodes = CurrentBinCodes & "," & CStr(winInvLocBinPicker.dtLocationBin.Rows(i)("strBinCode"))
                        CurrentBinIds = CurrentBinIds & "," & CStr(winInvLocBinPicker.dtLocationBin.Rows(i)("lngBinId"))
                    End If
                Next

                ' Removes the leading comma from building the list. For example, bins A=5, B=0 and
                ' C=3 give "A,C" and the matching ids.
                CurrentBinCodes = CurrentBinCodes.Trim(","c)
                CurrentBinIds = CurrentBinIds.Trim(","c)

                flxInventory.Item(row, 22) = CurrentBinCodes
                ' With more than one bin, column 13 shows "<Multiple>". With one bin, it shows
                ' that code, and with none it is empty.
                If CurrentBinCodes.Contains(",") Then
                    flxInventory.Item(row, 13) = "<Multiple>"
                Else
                    flxInventory.Item(row, 13) = CurrentBinCodes
                End If

                flxInventory.Item(row, 18) = CurrentBinIds

                ' Column 21 (the qty type) is not updated here.
                flxInventory(row, 19) = currentQty
                flxInventory(row, 20) = strLocName
                'Clean up any record that may have 0 issue qty
                listInvBinExtRowId.RemoveAll(Function(x) x.decIssueQty = 0)

                'Clear user data here to avoid stale data 
                If CBool(flxInventory(row, 15)) Then

                    ' For an assembly row, the cached row data is cleared and the row is marked
                    ' unassigned, because the bins behind it have changed.
                    flxInventory.Rows(row).UserData = Nothing
                    flxInventory(row, 14) = "Unassigned"
                End If

            Else
                ' On cancel, the edited qty and the location are reverted to the values last
                ' applied in columns 19 and 20.
                If enumCurrentQtyType = EnumQtyType.IssueQty Then
                    flxInventory(row, 8) = flxInventory(row, 19)
                ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                    flxInventory(row, 9) = flxInventory(row, 19)
                End If

                flxInventory(row, 4) = flxInventory(row, 20)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the inditem is with the latest available qty and reflect it in the bin picker
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, ByVal decQty As Decimal, ByVal lngBinId As Long)
        ' Builds a booking keyed by the row's column 17 value and the location in column 4.
        Dim invBinExtIssueItem As New Global.Palladium.DAL.InvBinExt
        invBinExtIssueItem.intRowId = CInt(flxInventory.Item(row, 17))
        invBinExtIssueItem.strPartNumber = strPartNumber
        invBinExtIssueItem.strBinCode = strBinCode
        invBinExtIssueItem.strLocName = CStr(flxInventory.Item(row, 4))
        invBinExtIssueItem.decIssueQty = decQty
        invBinExtIssueItem.lngBinId = lngBinId
        ' The bin entry must match on bin code, bin id, part and row key. When no entry matches,
        ' nothing is booked and nothing is recorded.
        Dim i As Integer = listInvBinExt.FindIndex(Function(x) x.strBinCode = invBinExtIssueItem.strBinCode AndAlso x.lngBinId = invBinExtIssueItem.lngBinId AndAlso x.strPartNumber = invBinExtIssueItem.strPartNumber AndAlso x.intRowId = invBinExtIssueItem.intRowId)
        If (i > -1) Then
            ' An issue takes the qty out of the bin's availability, and a return puts it in.
            If enumCurrentQtyType = EnumQtyType.IssueQty Then
                listInvBinExt(i).decAvail -= decQty
            ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                listInvBinExt(i).decAvail += decQty
            End If


            ' An existing booking is found by bin code, part and row key only, not by bin id.
            Dim j As Integer = listInvBinExtRowId.FindIndex(Function(x) x.strBinCode = invBinExtIssueItem.strBinCode AndAlso x.strPartNumber = invBinExtIssueItem.strPartNumber AndAlso x.intRowId = invBinExtIssueItem.intRowId)
            If (j > -1) Then
                'Check current Avail in listINvBinExt and adjust with listBinIExtRow

                If enumCurrentQtyType = EnumQtyType.IssueQty Then
                    ' Reverses the earlier booking so that only the new qty counts. For example,
                    ' with avail 10 after an earlier issue of 4, issuing 6 gives 10 − 6 + 4 = 8,
                    ' i.e. the original 14 minus 6.
                    listInvBinExt(i).decAvail += listInvBinExtRowId(j).decIssueQty
                ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                    listInvBinExt(i).decAvail -= listInvBinExtRowId(j).decIssueQty
                End If


                ' The booking now records the new qty and mirrors the bin's updated availability.
                listInvBinExtRowId(j).decIssueQty = decQty
                'Assign lstInvBinExt's avail to listInvBinExtRowId
                listInvBinExtRowId(j).decAvail = listInvBinExt(i).decAvail
            Else
                ' The first booking for this bin and row takes a copy of the bin's current
                ' availability.
                invBinExtIssueItem.decAvail = listInvBinExt(i).decAvail
                listInvBinExtRowId.Add(invBinExtIssueItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adjust qty when request to Change WIP APPLY & get unapplied ,this is done to counter the issue caused in below scenario
    '''  1. change B to C and change back to B , in this scenario , when changing back B to C qty remaining will be deducted as though it is B
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub AdjustPreviousLocationQty(ByVal row As Integer)
        ' Undoes, at bin level, what the row had booked at the location it was last applied to
        ' (column 20), for the current part and the row key in column 17.
        Dim strPrevLocName As String = CStr(flxInventory(row, 20))
        Dim strPartNumber As String = CStr(flxInventory(row, 2))

        Dim intRowKey As Integer = CInt(flxInventory(row, 17))
        ' The local list shadows the form-level list of the same name. ToList never returns
        ' Nothing, so an empty match just skips the loop.
        Dim listInvBinExtTemp = listInvBinExtRowId.Where(Function(x) x.strLocName = strPrevLocName AndAlso x.strPartNumber = strPartNumber AndAlso x.intRowId = intRowKey).ToList()
        If listInvBinExtTemp IsNot Nothing Then
            For Each binItemEntry As InvBinExt In listInvBinExtTemp
                ' Each booking is matched to its bin entry by bin code, location, part and row id.
                Dim k As Integer = listInvBinExt.FindIndex(Function(x) x.strBinCode = binItemEntry.strBinCode AndAlso x.strLocName = binItemEntry.strLocName AndAlso x.strPartNumber = binItemEntry.strPartNumber AndAlso x.intRowId = binItemEntry.intRowId)
                If (k > -1) Then
                    If enumCurrentQtyType = EnumQtyType.IssueQty Then
                        ' Undoes the earlier booking by adding the qty back for an issue or
                        ' removing it for a return. The bookings themselves stay in
                        ' listInvBinExtRowId, and the callers remove them afterwards.
                        listInvBinExt(k).decAvail += binItemEntry.decIssueQty
                    ElseIf enumCurrentQtyType = EnumQtyType.ReturnQty Then
                        listInvBinExt(k).decAvail -= binItemEntry.decIssueQty
                    End If
                End If
            Next
        End If
    End Sub


#End Region



End Class
End Namespace
