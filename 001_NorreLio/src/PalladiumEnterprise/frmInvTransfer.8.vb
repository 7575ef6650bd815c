' Keeps the transfer grid's bin cells in step with four in-memory lists: per-bin availability for
' source and destination bins (listInvFromBinExt, listInvToBinExt), and per-row assignment records
' for each side (listInvBinExtFromBinRowId, listInvBinExtToBinRowId). Bin pickers and the
' automatic to-bin match write a bin code and bin id into the row, then call
' UpdateBinQtyAssignList. That method changes the chosen bin's availability only by the difference
' between the row's new quantity and the quantity last recorded for that row. The two Adjust
' methods reverse recorded assignments and drop them from the assignment lists. Column 19 holds
' the last accepted quantity, and cancelling a picker copies it back into column 2.
Imports System.ComponentModel
Imports System.Management
Imports C1.Win.C1Command
Imports C1.Win.C1Pdf
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.Views

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Bin Location"
#Region "From Bin"
    ''' <summary>
    ''' Lets the user choose the source bin for one grid row. On confirmation it records the row's
    ''' column 2 quantity against that bin and writes the bin code and id into columns 3 and 14.
    ''' </summary>
    Private Sub openPickerForFromBin(row As Integer)
        Try
            Dim arg = New With {.rowIndex = row}

            ' Len returns an Integer that is read as a Boolean here, so a row whose column 0 is
            ' empty or Nothing (CStr gives "") is skipped entirely.
            If Len(CStr(flxTransfer.Item(arg.rowIndex, 0))) Then
                Dim detailArgs = New With {
                                           .fromLocName = cboFromLoc.Text,
                                           .strPartNumber = CStr(flxTransfer.Item(arg.rowIndex, 0)),
                                           .qtybal = CDec(flxTransfer.Item(arg.rowIndex, 2)),
                                           .strBinCode = CStr(flxTransfer.Item(arg.rowIndex, 3))}

                Dim index As Integer = -1
                Dim decIssueQty = detailArgs.qtybal

                '---for bug 688
                If strTransType = 3 Or strTransType = 4 Then '-- Manual Sort Order
                    ' Transaction types 3 and 4 seed column 19 with the quantity now in column 2,
                    ' so a cancelled picker writes back the same value and leaves the quantity
                    ' unchanged.
                    flxTransfer.Item(arg.rowIndex, 19) = CDec(decIssueQty)
                End If
                '---end bug 688

                Dim windowAddBinQty As New winInvLocBinPicker(InvLocationBinPickerModuleType.SingleSelectIssueQty, detailArgs.strPartNumber, detailArgs.fromLocName, CDec(decIssueQty), listInvBinExtFromBinRowId.Where(Function(bin) bin.strPartNumber = detailArgs.strPartNumber).ToList(), listInvFromBinExt.Where(Function(bin) bin.strPartNumber = detailArgs.strPartNumber).ToList(), False)
                ' The picker gets only this part's existing row assignments and source bins, so it
                ' works from the availability already reduced by other rows.
                If windowAddBinQty.ShowDialog() = True Then
                    ' The bin code is read from the picker's focused row, not from a selection
                    ' collection, so whatever row has focus when the dialog closes with True is
                    ' taken.
                    detailArgs.strBinCode = CStr(windowAddBinQty.dgDetails.GetCellValue(windowAddBinQty.tableView1.FocusedRowHandle, windowAddBinQty.dgDetails.Columns("strBinCode")))
                    ' The bin must also exist in listInvFromBinExt. If it doesn't, the dialog
                    ' result is dropped silently and no grid cell or list changes.
                    index = listInvFromBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode)
                    If index > -1 Then
                        ' Availability is updated before the grid cells are written, and it uses
                        ' the bin id from the availability list rather than from the picker.
                        UpdateBinQtyAssignList(arg.rowIndex, listInvFromBinExt(index).strPartNumber, listInvFromBinExt(index).strBinCode, detailArgs.qtybal, listInvFromBinExt(index).lngBinId, TransferType.FromBin)
                        flxTransfer.Item(arg.rowIndex, 3) = listInvFromBinExt(index).strBinCode
                        flxTransfer.Item(arg.rowIndex, 14) = listInvFromBinExt(index).lngBinId
                        ' When the column 10 flag is set, changing the bin invalidates whatever is
                        ' stored in the row's UserData, so it is cleared and column 9 shows
                        ' "Unassigned".
                        If flxTransfer.Item(arg.rowIndex, 10) Then
                            flxTransfer.Rows(arg.rowIndex).UserData = Nothing
                            flxTransfer.Item(arg.rowIndex, 9) = "Unassigned"
                        End If
                        ' Column 19 now holds the accepted quantity, so a later cancel restores
                        ' this value.
                        flxTransfer.Item(arg.rowIndex, 19) = CDec(decIssueQty)
                    End If
                Else
                    ' On cancel the quantity reverts to the last accepted value in column 19. For
                    ' example, if 7 was accepted and the user typed 9 and then cancelled, column 2
                    ' goes back to 7.
                    flxTransfer.Item(arg.rowIndex, 2) = flxTransfer.Item(arg.rowIndex, 19)
                End If
            End If
        Catch ex As Exception
            ' Any exception, including a failed CDec on a non-numeric quantity cell, shows the
            ' error dialog and closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()
        End Try
    End Sub
#End Region

#End Region

#Region "ReadOnly May 21 2018"

    ''' <summary>
    ''' Tries to settle a row's destination bin without asking the user. If no suitable bin can be
    ''' determined, it opens the to-bin picker instead. Bins are tested against column 19 (the last
    ''' accepted quantity), not against the new column 2 quantity.
    ''' </summary>
    Private Sub checkQtyAvailableInToBin(row As Integer)
        Try
            If flxTransfer.Item(row, 0) Is Nothing Then
                Exit Sub
            End If
            ' Empty row-id cells (columns 15 and 18) default to 0 instead of failing the
            ' conversion. VB names are case-insensitive, so DecAvail and decAvail below are the
            ' same member.
            Dim detailArgs = New With {
                                        .toLocName = cboToLoc.Text,
                                        .strPartNumber = CStr(flxTransfer.Item(row, 0)),
                                        .qtybal = CDec(flxTransfer.Item(row, 2)),
                                        .DecAvail = CDec(flxTransfer.Item(row, 19)),
                                        .strBinCode = CStr(flxTransfer.Item(row, 4)),
                                        .RowId = CLng(IIf(String.IsNullOrEmpty(flxTransfer.Item(row, 15)), 0, flxTransfer.Item(row, 15))),
                                        .BinExtId = CInt(IIf(String.IsNullOrEmpty(flxTransfer.Item(row, 18)), 0, flxTransfer.Item(row, 18)))
                                      }

            Dim index As Integer = -1
            Dim blnIsEmptyBin = False

            ' With no to-bin chosen yet, a cascade of searches runs: first a bin with enough
            ' capacity, then any matching bin, then a bin with capacity only if it is the single
            ' such bin.
            If String.IsNullOrEmpty(detailArgs.strBinCode) Then
                If mSystemVariables.PL_BinAllow Then
                    ' With PL_BinAllow set, the searches also require the bin code to match the
                    ' row's column 4 value. Without it, part number alone is enough.
                    index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode AndAlso x.decAvail >= detailArgs.decAvail)
                    If index < 0 Then
                        index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode)
                        If index < 0 Then
                            ' The last step avoids guessing. If two bins of the part each have
                            ' decAvail of at least column 19, Count is 2, index stays -1, and the
                            ' user is warned and shown the picker.
                            If listInvToBinExt.Where(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.decAvail >= detailArgs.decAvail).Count = 1 Then
                                index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.decAvail >= detailArgs.decAvail)
                            End If
                        End If
                    End If
                Else
                    ' Without PL_BinAllow, the first bin of the part with enough capacity wins,
                    ' and otherwise the first bin of the part at all, in list order.
                    index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.decAvail >= detailArgs.decAvail)
                    If index < 0 Then
                        index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber)
                        If index < 0 Then
                            If listInvToBinExt.Where(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.decAvail >= detailArgs.decAvail).Count = 1 Then
                                index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.decAvail >= detailArgs.decAvail)
                            End If
                        End If
                    End If
                End If

                ' A match fills the to-bin code and id (columns 4 and 15) and records the row's
                ' quantity against that bin in the destination lists.
                If index > -1 Then
                    flxTransfer.Item(row, 4) = listInvToBinExt(index).strBinCode
                    flxTransfer.Item(row, 15) = listInvToBinExt(index).lngBinId
                    UpdateBinQtyAssignList(row, detailArgs.strPartNumber, listInvToBinExt(index).strBinCode, detailArgs.qtybal, listInvToBinExt(index).lngBinId, TransferType.ToBin)
                Else
                    ' The warning also sets blnIsEmptyBin, so the user picks a bin manually right
                    ' after dismissing it.
                    MessageBox.Show("Quantity must not be greater than To Bin Maximum Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    blnIsEmptyBin = True
                End If
            Else
                ' With a to-bin already set, the row's assignment is looked up by the column 18
                ' row id. Exactly one record must exist before the current choice is kept.
                Dim listInvFilter = listInvBinExtToBinRowId.Where(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.intRowId = detailArgs.BinExtId).ToList()
                If listInvFilter.Count = 1 Then
                    If mSystemVariables.PL_BinAllow Then
                        index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode)
                    Else
                        ' Without PL_BinAllow, the first bin of the part is used for the grid
                        ' cells, even if its code differs from the one already in column 4.
                        index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber)
                    End If
                    If index > -1 Then
                        flxTransfer.Item(row, 4) = listInvToBinExt(index).strBinCode
                        flxTransfer.Item(row, 15) = listInvToBinExt(index).lngBinId
                        ' Unlike the empty-bin branch, this call passes the row's existing bin
                        ' code and column 15 id rather than the matched list entry's values.
                        UpdateBinQtyAssignList(row, detailArgs.strPartNumber, detailArgs.strBinCode, detailArgs.qtybal, detailArgs.RowId, TransferType.ToBin)
                        ' And evaluates both sides. For example, with the flag set, column 2 = 8
                        ' and column 19 = 5, the quantity changed, so column 9 becomes
                        ' "Unassigned" (UserData is left as is here).
                        If CBool(flxTransfer.Item(row, 10)) And CDec(flxTransfer.Item(row, 2)) <> CDec(flxTransfer.Item(row, 19)) Then
                            flxTransfer.Item(row, 9) = "Unassigned"
                        End If
                    Else
                        MessageBox.Show("Quantity must not be greater than To Bin Maximum Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        blnIsEmptyBin = True
                    End If
                Else
                    ' No assignment record, or more than one, for this row means the current bin
                    ' cannot be confirmed, so the picker is opened.
                    blnIsEmptyBin = True
                End If
            End If

            ' Only the automatic path updates column 19 here. The picker path sets it itself, or
            ' restores column 2 from it on cancel.
            If blnIsEmptyBin Then
                openPickerForToBin(row)
            Else
                ' Storing the new quantity makes it the reference for the next availability check
                ' and for a later picker cancel.
                flxTransfer.Item(row, 19) = detailArgs.qtybal '-- for maxqty update 
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Destination-side counterpart of openPickerForFromBin. With isFromBTR set, only the grid
    ''' cells are filled and the in-memory lists and column 19 are left alone.
    ''' </summary>
    Private Sub openPickerForToBin(row As Integer, Optional isFromBTR As Boolean = False)
        Try
            Dim arg = New With {.rowIndex = row}

            If Len(CStr(flxTransfer.Item(arg.rowIndex, 0))) Then
                Dim detailArgs = New With {
                                        .toLocName = cboToLoc.Text,
                                        .strPartNumber = CStr(flxTransfer.Item(arg.rowIndex, 0)),
                                        .qtybal = CDec(flxTransfer.Item(arg.rowIndex, 2)),
                                        .strBinCode = CStr(flxTransfer.Item(arg.rowIndex, 4)),
                                        .RowId = CLng(flxTransfer.Item(arg.rowIndex, 15))
                                          }
                Dim index As Integer = -1
                Dim decIssueQty = detailArgs.qtybal
                '---for bug 688
                If strTransType = 3 Or strTransType = 4 Then '-- Manual Sort Order
                    ' Same seeding as on the source side: a cancel after this restores the
                    ' quantity just entered.
                    flxTransfer.Item(arg.rowIndex, 19) = CDec(decIssueQty)
                End If
                '---end bug 688
                Dim windowAddBinQty As New winInvLocBinPicker(InvLocationBinPickerModuleType.SingleSelectAddQty, detailArgs.strPartNumber, detailArgs.toLocName, CDec(decIssueQty), listInvBinExtToBinRowId.Where(Function(bin) bin.strPartNumber = detailArgs.strPartNumber).ToList(), listInvToBinExt.Where(Function(bin) bin.strPartNumber = detailArgs.strPartNumber).ToList())
                ' The picker opens in add-quantity mode with this part's destination assignments
                ' and bins.
                If windowAddBinQty.ShowDialog() = True Then
                    detailArgs.strBinCode = CStr(windowAddBinQty.dgDetails.GetCellValue(windowAddBinQty.tableView1.FocusedRowHandle, windowAddBinQty.dgDetails.Columns("strBinCode")))
                    ' The picked bin id is used directly only on the isFromBTR path. The other
                    ' path takes the id from listInvToBinExt.
                    detailArgs.RowId = CLng(windowAddBinQty.dgDetails.GetCellValue(windowAddBinQty.tableView1.FocusedRowHandle, windowAddBinQty.dgDetails.Columns("lngBinId")))
                    ' This path writes just columns 4 and 15. It does not touch availability, does
                    ' not mark the row "Unassigned", and does not update column 19.
                    If isFromBTR Then
                        flxTransfer.Item(arg.rowIndex, 4) = detailArgs.strBinCode
                        flxTransfer.Item(arg.rowIndex, 15) = detailArgs.RowId
                    Else
                        ' A picked bin missing from listInvToBinExt leaves the row unchanged,
                        ' exactly as on the source side.
                        index = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode)
                        If index > -1 Then
                            UpdateBinQtyAssignList(arg.rowIndex, listInvToBinExt(index).strPartNumber, listInvToBinExt(index).strBinCode, detailArgs.qtybal, listInvToBinExt(index).lngBinId, TransferType.ToBin)
                            flxTransfer.Item(arg.rowIndex, 4) = listInvToBinExt(index).strBinCode
                            flxTransfer.Item(arg.rowIndex, 15) = listInvToBinExt(index).lngBinId
                            If flxTransfer.Item(arg.rowIndex, 10) Then
                                flxTransfer.Rows(arg.rowIndex).UserData = Nothing
                                flxTransfer.Item(arg.rowIndex, 9) = "Unassigned"
                            End If
                            flxTransfer.Item(arg.rowIndex, 19) = CDec(decIssueQty)
                        End If
                    End If
                Else
                    ' Cancelling restores the last accepted quantity from column 19.
                    flxTransfer.Item(arg.rowIndex, 2) = flxTransfer.Item(arg.rowIndex, 19)
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Records decQty as the row's total quantity on one bin and shifts that bin's availability by
    ''' the change from the previously recorded amount. Entries are keyed by part number plus the
    ''' column 18 row id, which CInt must be able to convert. Exceptions propagate to the caller's
    ''' Catch.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long, type As TransferType)
        Dim indexAssignQty As Integer
        Dim indexQty As Integer
        Dim detailsQty As InvBinExt
        ' Destination bins gain availability as quantity is assigned to them. Source bins lose it,
        ' which mirrors the arithmetic.
        If (type = TransferType.ToBin) Then
            Dim detailArgs = New With {
                                        .intRowID = CInt(flxTransfer.Item(row, 18)),
                                        .strPartNumber = strPartNumber,
                                        .strBinCode = strBinCode,
                                        .strLocName = cboToLoc.Text,
                                        .decIssueQty = decQty,
                                        .binId = lngBinId
                                      }
            detailsQty = New InvBinExt()
            detailsQty.intRowId = detailArgs.intRowID
            detailsQty.strPartNumber = detailArgs.strPartNumber
            detailsQty.strBinCode = detailArgs.strBinCode
            detailsQty.strLocName = detailArgs.strLocName
            detailsQty.decIssueQty = detailArgs.decIssueQty
            detailsQty.lngBinId = detailArgs.binId

            ' If the bin is not in the availability list, nothing is recorded or changed for this
            ' row.
            indexQty = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.strBinCode = detailArgs.strBinCode)
            If (indexQty > -1) Then
                ' The full new quantity is added first. Any previously recorded quantity is then
                ' taken off, so the net change is new minus old.
                listInvToBinExt(indexQty).decAvail += decQty
                'When changing issue qty then need to increase issue qty so that bin selection work properly from BinPicker Screen: May 21 2018
                indexAssignQty = listInvBinExtToBinRowId.FindIndex(Function(x) x.strPartNumber = detailArgs.strPartNumber AndAlso x.intRowId = detailArgs.intRowID)
                If (indexAssignQty > -1) Then
                    ' Worked example: avail 10, recorded 3, new 5 gives 10 + 5 − 3 = 12. The
                    ' record then holds issue 5 and the same avail of 12.
                    listInvToBinExt(indexQty).decAvail -= listInvBinExtToBinRowId(indexAssignQty).decIssueQty
                    listInvBinExtToBinRowId(indexAssignQty).decIssueQty = decQty
                    listInvBinExtToBinRowId(indexAssignQty).decAvail = listInvToBinExt(indexQty).decAvail
                Else
                    ' Before the new record is added, entries with the same row id but another
                    ' part are dropped, so the row keeps a single destination record.
                    listInvBinExtToBinRowId.RemoveAll(Function(x) x.intRowId = detailArgs.intRowID)
                    ' The new record stores a snapshot of the bin's availability after the
                    ' addition.
                    detailsQty.decAvail = listInvToBinExt(indexQty).decAvail
                    listInvBinExtToBinRowId.Add(detailsQty)
                End If
            End If
        ElseIf (type = TransferType.FromBin) Then
            Dim detailArgs1 = New With {
                                        .intRowID = CInt(flxTransfer.Item(row, 18)),
                                        .strPartNumber = strPartNumber,
                                        .strBinCode = strBinCode,
                                        .strLocName = cboFromLoc.Text,
                                        .decIssueQty = decQty,
                                        .binId = lngBinId
                                      }
            detailsQty = New InvBinExt()
            detailsQty.intRowId = detailArgs1.intRowID
            detailsQty.strPartNumber = detailArgs1.strPartNumber
            detailsQty.strBinCode = detailArgs1.strBinCode
            detailsQty.strLocName = detailArgs1.strLocName
            detailsQty.decIssueQty = detailArgs1.decIssueQty
            detailsQty.lngBinId = detailArgs1.binId

            Dim indexQtyFromBin As Integer = listInvFromBinExt.FindIndex(Function(x) x.strPartNumber = detailArgs1.strPartNumber AndAlso x.strBinCode = detailArgs1.strBinCode)
            If (indexQtyFromBin > -1) Then
                ' Source side: the new quantity is subtracted first and the old recorded quantity
                ' added back. Example: avail 20, recorded 4, new 6 gives 20 − 6 + 4 = 18.
                listInvFromBinExt(indexQtyFromBin).decAvail -= decQty
                'When changing issue qty then need to decrease issue qty so that bin selection work properly from BinPicker Screen: May 22 2018
                Dim indexAssignQtyFromBin As Integer = listInvBinExtFromBinRowId.FindIndex(Function(x) x.strPartNumber = detailArgs1.strPartNumber AndAlso x.intRowId = detailArgs1.intRowID)
                If (indexAssignQtyFromBin > -1) Then
                    listInvFromBinExt(indexQtyFromBin).decAvail += listInvBinExtFromBinRowId(indexAssignQtyFromBin).decIssueQty
                    listInvBinExtFromBinRowId(indexAssignQtyFromBin).decIssueQty = decQty
                    listInvBinExtFromBinRowId(indexAssignQtyFromBin).decAvail = listInvFromBinExt(indexQtyFromBin).decAvail
                Else
                    ' As on the destination side, other entries under this row id are cleared
                    ' before the single new record is added.
                    listInvBinExtFromBinRowId.RemoveAll(Function(x) x.intRowId = detailArgs1.intRowID)
                    detailsQty.decAvail = listInvFromBinExt(indexQtyFromBin).decAvail
                    listInvBinExtFromBinRowId.Add(detailsQty)
                End If
            End If
        End If
    End Sub

#Region "Bin Location"

    ''' <summary>
    ''' Reverses the recorded quantities held under strOldLocName for the part in the given row, so
    ''' those bins regain their previous availability. It then drops the records whose intRowId
    ''' equals the row argument.
    ''' </summary>
    Private Sub AdjustPreviousLocationQty(row As Integer, type As TransferType)
        If (type = TransferType.FromBin) Then
            Dim detailArgs1 = New With {
                                        .strOldLocName = strOldLocName,
                                        .strPartNumber = CStr(flxTransfer.Item(row, 0))
                                        }
            ' The selection covers every record for this part at the old location, not only those
            ' of this row, so each one is reversed.
            Dim listBinQty_1 = listInvBinExtFromBinRowId.Where(Function(x) x.strLocName = detailArgs1.strOldLocName AndAlso x.strPartNumber = detailArgs1.strPartNumber).ToList()
            If listBinQty_1 IsNot Nothing Then
                For Each obj1 In listBinQty_1
                    Dim indexQty_1 As Integer = listInvFromBinExt.FindIndex(Function(x) x.strPartNumber = obj1.strPartNumber AndAlso x.strBinCode = obj1.strBinCode)
                    If (indexQty_1 > -1) Then
                        ' Source bins get their quantity back. For example, records of 3 and 2 on
                        ' one bin raise its decAvail by 5.
                        listInvFromBinExt(indexQty_1).decAvail += obj1.decIssueQty
                    End If
                Next
            End If
            ' Removal is by intRowId equal to the row argument, which is a different key from the
            ' location and part filter used above.
            listInvBinExtFromBinRowId.RemoveAll(Function(x) x.intRowId = row)
        ElseIf (type = TransferType.ToBin) Then
            Dim detailArgs2 = New With {
                                        .strOldLocName = strOldLocName,
                                        .strPartNumber = CStr(flxTransfer.Item(row, 0))
                                        }
            ' Destination records under the old location name and this part are reversed in the
            ' same way, with the opposite sign.
            Dim listBinQty_2 = listInvBinExtToBinRowId.Where(Function(x) x.strLocName = detailArgs2.strOldLocName AndAlso x.strPartNumber = detailArgs2.strPartNumber).ToList()

            If listBinQty_2 IsNot Nothing Then
                For Each objinv2 In listBinQty_2
                    Dim indexQty_2 As Integer = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = objinv2.strPartNumber AndAlso x.strBinCode = objinv2.strBinCode)
                    If (indexQty_2 > -1) Then
                        ' Destination availability had been raised by the assignment, so reversing
                        ' it subtracts the recorded quantity.
                        listInvToBinExt(indexQty_2).decAvail -= objinv2.decIssueQty
                    End If
                Next
            End If
            listInvBinExtToBinRowId.RemoveAll(Function(x) x.intRowId = row)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Undoes every recorded assignment whose intRowId equals the row argument, restoring bin
    ''' availability before the records are removed.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(row As Integer, type As TransferType)
        If (type = TransferType.FromBin) Then
            ' Each matching record gives its issue quantity back to its source bin. A record whose
            ' bin is no longer listed is skipped but still removed below.
            Dim listBinQty_1 = listInvBinExtFromBinRowId.Where(Function(x) x.intRowId = row).ToList()
            If listBinQty_1 IsNot Nothing Then
                For Each objinv1 In listBinQty_1
                    Dim index1 As Integer = listInvFromBinExt.FindIndex(Function(x) x.strPartNumber = objinv1.strPartNumber AndAlso x.strBinCode = objinv1.strBinCode)
                    If (index1 > -1) Then
                        listInvFromBinExt(index1).decAvail += objinv1.decIssueQty
                    End If
                Next
            End If
            ' Removal comes after the loop, because the loop iterates over a copy (ToList) of the
            ' records being restored.
            listInvBinExtFromBinRowId.RemoveAll(Function(x) x.intRowId = row)

        ElseIf (type = TransferType.ToBin) Then
            ' Destination records for the row are gathered the same way before their quantities
            ' are reversed.
            Dim listBinQty_2 = listInvBinExtToBinRowId.Where(Function(x) x.intRowId = row).ToList()
            If listBinQty_2 IsNot Nothing Then
                For Each objinv2 In listBinQty_2
                    Dim index2 As Integer = listInvToBinExt.FindIndex(Function(x) x.strPartNumber = objinv2.strPartNumber AndAlso x.strBinCode = objinv2.strBinCode)
                    If (index2 > -1) Then
                        ' Takes each assigned quantity off the matching destination bin's
                        ' availability.
                        listInvToBinExt(index2).decAvail -= objinv2.decIssueQty
                    End If
                Next
            End If
            ' Dropping the records keeps a later UpdateBinQtyAssignList for this row id from
            ' subtracting quantities that were already reversed.
            listInvBinExtToBinRowId.RemoveAll(Function(x) x.intRowId = row)
        End If
    End Sub

#End Region
End Class
End Namespace
