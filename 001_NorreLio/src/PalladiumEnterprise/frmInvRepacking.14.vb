' Keeps the bin assignment of each row in the original-item grid of the repacking form in step
' with that row's quantity and description. checkQtyAvailableInBinForOriginalItem first tries to
' settle a row on one bin from listOIInvBinExt without asking the user. On a match it writes the
' bin code and id into the row and records the issue through UpdateBinQtyAssignList. When no
' single bin fits, it hands the row to openPickerForOriginalItem, which rebuilds the row's entries
' in listInvBinExtOIRowId from the user's picks. Both methods treat the QtyValue and PrevCorpId
' columns as the last accepted quantity and description, compare against them to detect edits, and
' restore from them on cancel.
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.Net.Mail
Imports MimeKit
Imports Palladium.Controls
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "OriginalItem"

    ''' <summary>
    ''' Decides, for one grid row, whether its bins can be chosen or kept automatically or whether
    ''' the picker must open. It ends either by committing the row's quantity and description or by
    ''' delegating to openPickerForOriginalItem.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForOriginalItem(ByVal row As Integer)
        Try
            Dim strPreviousItemDescp As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.Descp)
            Dim strItemCode As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.ItemCode)
            Dim decQty As Decimal = flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty)
            Dim decQtyValue As Decimal = flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue)
            Dim strCorpId As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes)

            ' An empty LocationId cell becomes warehouse id 0, so the first lookup with bins
            ' allowed then matches only bins whose lngBinId is 0.
            Dim lngWarehouseId As Integer = CInt(IIf(String.IsNullOrEmpty(flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationId)) = True, 0, flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationId)))
            Dim blnIsBulk As Boolean = CBool(flxOriginalIItems.Item(row, GridOrginalItemColumn.IsBulk))
            Dim index As Integer = -1
            Dim blnNeedToOpenPicker As Boolean = False

            'User have not choose Item yet
            Dim strTest As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes)
            Dim strTest2 As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds)
            ' An empty LocationCodes cell means no bin is recorded for the row yet, so a bin is
            ' searched for from scratch. Otherwise the row already has one or more bins, and the
            ' branch below decides whether that assignment still holds.
            If String.IsNullOrEmpty(strCorpId) Then
                'user just change Item
                If PL_BinAllow = True Then
                    '+ Find Bin with expected corp, expected warehouse and qty
                    index = listOIInvBinExt.FindIndex(Function(u) u.strBinCode = strCorpId AndAlso u.lngBinId = lngWarehouseId AndAlso u.decQty = decQty)
                    '+ if can not find bin, then find bin with expected corp and qty 
                    If index < 0 Then
                        ' Second try drops the warehouse condition and keeps only bin code and
                        ' quantity.
                        index = listOIInvBinExt.FindIndex(Function(u) u.strBinCode = strCorpId AndAlso u.decQty = decQty)
                        '+ if can not find bin, then find the first bin with qty
                        If index < 0 AndAlso (listOIInvBinExt.Where(Function(u) u.decQty = decQty).Count = 1) Then
                            ' Used only when exactly one bin holds the row quantity. If two bins
                            ' each hold 10 and the row asks for 10, index stays -1 and the picker
                            ' opens.
                            index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                        End If
                    End If
                Else
                    '+ Find Bin with qty
                    index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                    If index < 0 Then
                        index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                        '+ if can not find bin, then find the first bin with qty
                        If index < 0 AndAlso (listOIInvBinExt.Where(Function(u) u.decQty = decQty).Count = 1) Then
                            index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                        End If
                    End If
                End If
                ' On a match, the bin's code goes to both LocationCodes and Bins and its id to
                ' LocationIds. A later call therefore sees a non-empty LocationCodes and takes the
                ' second branch.
                If index > -1 Then
                    flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes) = listOIInvBinExt(index).strBinCode

                    flxOriginalIItems.Item(row, GridOrginalItemColumn.Bins) = listOIInvBinExt(index).strBinCode
                    flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds) = listOIInvBinExt(index).lngBinId

                    UpdateBinQtyAssignList(row, strItemCode, listOIInvBinExt(index).strBinCode, decQty, listOIInvBinExt(index).lngBinId, GridType.OriginalItem)
                Else
                    blnNeedToOpenPicker = True
                End If
            Else
                'user chage Qty 
                If strPreviousItemDescp <> CStr(flxOriginalIItems.Item(row, GridOrginalItemColumn.PrevCorpId)) Then
                    AdjustPreviousLocationQty(row, GridType.OriginalItem)
                    If PL_BinAllow = True Then
                        '+ Find Bin with expected corp, expected warehouse and qty
                        index = listOIInvBinExt.FindIndex(Function(u) u.strBinCode = strCorpId AndAlso u.lngBinId = lngWarehouseId AndAlso u.decQty = decQty)
                        '+ if can not find bin, then find bin with expected corp and qty if qyt fit expect qty => Do not need to open Picker
                        If index < 0 Then
                            index = listOIInvBinExt.FindIndex(Function(u) u.strBinCode = strCorpId AndAlso u.decQty = decQty)
                            '+ if can not find bin, then find the first bin with qty
                            If index < 0 AndAlso (listOIInvBinExt.Where(Function(u) u.decQty = decQty).Count = 1) Then
                                index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                            End If
                        End If
                    Else
                        '+ Find Bin with qty
                        index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                        If index < 0 Then
                            index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                            '+ if can not find bin, then find the first bin with qty
                            If index < 0 AndAlso (listOIInvBinExt.Where(Function(u) u.decQty = decQty).Count = 1) Then
                                index = listOIInvBinExt.FindIndex(Function(u) u.decQty = decQty)
                            End If
                        End If
                    End If

                    If index > -1 Then
                        flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes) = listOIInvBinExt(index).strBinCode

                        flxOriginalIItems.Item(row, GridOrginalItemColumn.Bins) = listOIInvBinExt(index).strBinCode
                        flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds) = listOIInvBinExt(index).lngBinId
                        ' Drops this row's earlier assignments before recording the new bin, so
                        ' the row keeps only the entry added next.
                        listInvBinExtOIRowId.RemoveAll(Function(u) u.intRowId = row)
                        UpdateBinQtyAssignList(row, strItemCode, listOIInvBinExt(index).strBinCode, decQty, listOIInvBinExt(index).lngBinId, GridType.OriginalItem)
                        ' A bulk item whose quantity differs from the last accepted QtyValue is
                        ' flagged Unassigned.
                        If CBool(flxOriginalIItems.Item(row, GridOrginalItemColumn.IsBulk)) And CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty)) <> CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue)) Then
                            flxOriginalIItems.Item(row, GridOrginalItemColumn.Warning) = "Unassigned"
                        End If
                    Else
                        blnNeedToOpenPicker = True
                    End If

                Else
                    ' With an unchanged description, a LocationIds value without a comma means the
                    ' row sits in a single bin. An empty value is read as bin id 0.
                    If Not CStr(IIf(String.IsNullOrEmpty(flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds)) = True, 0, flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds))).Contains(",") Then
                        Dim lngBinID As Long = CLng(IIf(String.IsNullOrEmpty(flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds)) = True, 0, flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds)))
                        ' Counts this row's entries in listInvBinExtOIRowId with a positive issue
                        ' quantity. Any count other than one sends the row to the picker.
                        Dim listNew As List(Of InvBinExt) = listInvBinExtOIRowId.Where(Function(u) u.intRowId = row AndAlso u.decIssueQty > 0).ToList
                        ' The stored single bin is reused only when the row has exactly one entry
                        ' with a positive issue quantity.
                        If listNew.Count = 1 Then
                            If PL_BinAllow = True Then
                                ' With bins allowed, the entry must also match the row's bin code,
                                ' and its id must equal both the warehouse id and the stored bin
                                ' id.
                                index = listOIInvBinExt.FindIndex(Function(u) u.strBinCode = strCorpId AndAlso u.lngBinId = lngWarehouseId AndAlso u.lngBinId = lngBinID)
                            Else
                                index = listOIInvBinExt.FindIndex(Function(u) u.lngBinId = lngBinID)
                            End If

                            If index > -1 Then
                                flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes) = listOIInvBinExt(index).strBinCode

                                flxOriginalIItems.Item(row, GridOrginalItemColumn.Bins) = listOIInvBinExt(index).strBinCode
                                flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds) = listOIInvBinExt(index).lngBinId
                                ' The assignment is recorded with the row's own bin code and bin
                                ' id, not with the values read from listOIInvBinExt.
                                UpdateBinQtyAssignList(row, strItemCode, strCorpId, decQty, lngBinID, GridType.OriginalItem)
                                If CBool(flxOriginalIItems.Item(row, GridOrginalItemColumn.IsBulk)) And CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty)) <> CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue)) Then
                                    flxOriginalIItems.Item(row, GridOrginalItemColumn.Warning) = "Unassigned"
                                End If
                            Else
                                blnNeedToOpenPicker = True
                            End If

                        Else
                            blnNeedToOpenPicker = True
                        End If
                    ElseIf CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty)) <> CDec(flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue)) Then
                        blnNeedToOpenPicker = True
                    End If
                End If
            End If

            ' QtyValue and PrevCorpId are committed here only when no picker is needed.
            ' openPickerForOriginalItem commits them itself on success or restores the row from
            ' them on cancel.
            If blnNeedToOpenPicker = True Then
                openPickerForOriginalItem(row)
            Else
                flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue) = decQty
                flxOriginalIItems.Item(row, GridOrginalItemColumn.PrevCorpId) = strPreviousItemDescp
            End If
        Catch ex As Exception
            ' Any exception is shown through the shared error dialog, and the form is then closed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Open Picker for Original Item
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub openPickerForOriginalItem(ByVal row As Integer)
        Try
            ' A row without an item code has nothing to assign, so no picker is shown.
            If Len(CStr(flxOriginalIItems.Item(row, GridOrginalItemColumn.ItemCode))) = 0 Then Exit Sub
            Dim strPreviousItemDescp As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.Descp)
            Dim strItemCode As String = flxOriginalIItems.Item(row, GridOrginalItemColumn.ItemCode)
            Dim decQty As Decimal = flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty)

            Dim strBinCode As String = String.Empty
            Dim strLocationIds As String = String.Empty

            'Open Location and bin picker
            Dim dlgLocationBin As winInvLocBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, strItemCode, strPreviousItemDescp, decQty, listInvBinExtOIRowId.Where(Function(u) u.intRowId = row).ToList, listOIInvBinExt.Where(Function(u) u.intRowId <> row).ToList, False, "", "", False, False, False, False, False, False, 0D)
            If dlgLocationBin.ShowDialog Then
                'user choose New Item
                If strPreviousItemDescp <> CStr(flxOriginalIItems.Item(row, GridOrginalItemColumn.PrevCorpId)) Then
                    listInvBinExtOIRowId.RemoveAll(Function(v) v.intRowId = row)
                Else
                    Call AdjustQtyOnRowDelete(row, GridType.OriginalItem)
                End If

                'Add into List
                Dim cntResultLocationBin As winInvLocBinPicker = dlgLocationBin
                ' Cleared again in every case, so the loop below rebuilds the row's entries only
                ' from the picker result.
                listInvBinExtOIRowId.RemoveAll(Function(v) v.intRowId = row)
                For k As Integer = 0 To cntResultLocationBin.dtLocationBin.Rows.Count - 1 Step 1
                    ' Only picks with a positive issue quantity are recorded, each appending a
                    ' comma-prefixed code and id. Picks A (id 5) and B (id 9) build ",A,B" and
                    ' ",5,9", which the trims turn into "A,B" and "5,9".
                    If CDec(cntResultLocationBin.dtLocationBin.Rows(k).Item("decIssueQty")) > 0 Then
                        UpdateBinQtyAssignList(row, strItemCode, cntResultLocationBin.dtLocationBin.Rows(k).Item("strBinCode"), cntResultLocationBin.dtLocationBin.Rows(k).Item("decIssueQty"), cntResultLocationBin.dtLocationBin.Rows(k).Item("lngBinId"), GridType.OriginalItem)

                        strBinCode = strBinCode & "," & CStr(cntResultLocationBin.dtLocationBin.Rows(k).Item("strBinCode"))
                        strLocationIds = strLocationIds & "," & CStr(cntResultLocationBin.dtLocationBin.Rows(k).Item("lngBinId"))
                    End If
                Next
                strBinCode = strBinCode.Trim(","c)
                strLocationIds = strLocationIds.Trim(","c)
                flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationCodes) = strBinCode
                ' More than one bin shows "<Multiple>" in Bins while LocationCodes keeps the full
                ' list. The comma in LocationIds later steers
                ' checkQtyAvailableInBinForOriginalItem to its multi-bin case. With no positive
                ' picks, both columns become empty.
                If strBinCode.Contains(",") Then
                    flxOriginalIItems.Item(row, GridOrginalItemColumn.Bins) = "<Multiple>"
                Else
                    flxOriginalIItems.Item(row, GridOrginalItemColumn.Bins) = strBinCode
                End If

                flxOriginalIItems.Item(row, GridOrginalItemColumn.LocationIds) = strLocationIds
                ' Committing the quantity and description makes them the baseline that the next
                ' check compares against.
                flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue) = decQty
                flxOriginalIItems.Item(row, GridOrginalItemColumn.PrevCorpId) = strPreviousItemDescp
                ' Removes zero-quantity entries across all rows, not just this one.
                listInvBinExtOIRowId.RemoveAll(Function(u) u.decIssueQty = 0)

                'Change warning => Unassigned
                If CBool(flxOriginalIItems.Item(row, GridOrginalItemColumn.IsBulk)) Then
                    ' For a bulk item, any UserData attached to the row is dropped and the warning
                    ' is reset to Unassigned after each new bin split.
                    CType(flxOriginalIItems.Rows(row), RowCol).UserData = Nothing
                    flxOriginalIItems.Item(row, GridOrginalItemColumn.Warning) = "Unassigned"
                End If

            Else
                'Remain data as previous when press cancel openPicker
                flxOriginalIItems.Item(row, GridOrginalItemColumn.Qty) = flxOriginalIItems.Item(row, GridOrginalItemColumn.QtyValue)
                ' On cancel, quantity and description roll back to the last committed QtyValue and
                ' PrevCorpId, so the grid matches the bin entries still stored for the row.
                flxOriginalIItems.Item(row, GridOrginalItemColumn.Descp) = flxOriginalIItems.Item(row, GridOrginalItemColumn.PrevCorpId)
            End If
        Catch ex As Exception
            ' Failures are handled as in checkQtyAvailableInBinForOriginalItem: the error is
            ' shown, then the form closes.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub
#End Region

End Class
End Namespace
