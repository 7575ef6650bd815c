' Keeps the bin assignment of each line in the inventory adjustment grid flxAdjustment in step
' with two lists: listInvBinExt, the per-bin availability, and listInvBinExtRowID, the quantity
' each line takes from each bin. checkQtyAvailableInBinForIssue tries to assign a bin to an issue
' line on its own, and falls through to openPickerForIssue when it cannot, so the user can split
' the line across bins. openPickerForAdjustments handles single-bin selection for added quantity
' and adjusts availability directly. Issue bookkeeping goes through UpdateBinQtyAssignList, and
' AdjustQtyOnRowDelete reverses a line's assignments. Column 18 holds the last accepted quantity,
' and a cancelled picker restores column 4 from it.
Imports APARptsM25
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.Drawing
Imports GrapeCity.ActiveReports.Toc.Formatters
Imports PalBusinessService
Imports RennoLia
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports PalReadWrite

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user choose one bin for an addition line, moving the line's credited quantity from
    ''' its old bin to the chosen one; on cancel it falls back to an automatic bin choice.
    ''' </summary>
    Private Sub openPickerForAdjustments(row As Integer)

        Try
            ' Lines without a part number have no bins to pick from.
            If Len(CStr(flxAdjustment(row, 1))) = 0 Then Exit Sub
            Dim slocationname As String = cboLocation.Text
            Dim strpartnumber As String = flxAdjustment(row, 1)
            Dim decqty As Decimal = flxAdjustment(row, 4)
            Dim decprevqty As Decimal = flxAdjustment(row, 18)
            Dim strPreviousBinCode As String = flxAdjustment(row, 22)
            Dim intSelectedIndex As Integer = -1
            ' The picker only receives availability entries whose intRowId equals this grid row
            ' index.
            Dim dlg As New winInvLocBinPicker(InvLocationBinPickerModuleType.SingleSelectAddQty, flxAdjustment(row, 1), cboLocation.Text, flxAdjustment(row, 4), listInvBinExt.Where(Function(x) x.intRowId = row).ToList, Nothing, False, "", "", False, False, False, False, False, False, 0D)
            ' Preselects the line's current bin, taken from column 22.
            dlg.strBinName = strPreviousBinCode
            If dlg.ShowDialog = True Then
                strPreviousBinCode = dlg.dgDetails.GetCellValue(dlg.tableView1.FocusedRowHandle, dlg.dgDetails.Columns("strBinCode"))
                ' Finds the first bin record for this part and location, whatever its row id, to
                ' receive the new quantity.
                intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strpartnumber AndAlso x.strBinCode = strPreviousBinCode AndAlso x.strLocName = slocationname)
                If intSelectedIndex > -1 Then
                    Dim intIndex As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = row AndAlso x.strPartNumber = strpartnumber AndAlso x.strBinCode = strPreviousBinCode AndAlso x.strLocName = slocationname)
                    If intIndex > -1 Then
                        ' Undoes the previous quantity (column 18) credited to this row's entry
                        ' for the chosen bin before crediting the new amount, so re-picking does
                        ' not double-count.
                        listInvBinExt.Item(intIndex).decAvail -= CDec(flxAdjustment(row, 18))
                    End If
                    flxAdjustment(row, 22) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    flxAdjustment(row, 6) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    flxAdjustment(row, 20) = listInvBinExt.Item(intSelectedIndex).lngBinId
                    ' For example, with previous quantity 4 and new quantity 6 on the same bin,
                    ' the row's entry loses 4 and the first matching record gains 6.
                    listInvBinExt.Item(intSelectedIndex).decAvail += decqty
                    'version_64 Start
                    If flxAdjustment(row, 15) Then
                        ' For lines flagged in column 15, a bin change clears the row's UserData
                        ' and marks column 14 as Unassigned.
                        flxAdjustment.Rows(row).UserData = Nothing
                        flxAdjustment(row, 14) = "Unassigned"
                    End If
                    'version_64 End
                End If
            Else
                ' Cancel path: with no previous bin, prefers a bin whose availability covers the
                ' quantity and otherwise takes any bin for the part and location; with a previous
                ' bin, it keeps that bin.
                If String.IsNullOrEmpty(strPreviousBinCode) Then
                    intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strpartnumber AndAlso x.decAvail >= decqty AndAlso x.strLocName = slocationname)
                    If intSelectedIndex < 0 Then
                        intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strpartnumber AndAlso x.strLocName = slocationname)
                    End If
                Else
                    intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strpartnumber AndAlso x.strBinCode = strPreviousBinCode AndAlso x.strLocName = slocationname)
                End If
                If intSelectedIndex = -1 Then intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strpartnumber AndAlso x.strLocName = slocationname)
                If intSelectedIndex > -1 Then
                    ' Cancelling restores the last accepted quantity. Availability is not changed
                    ' on this path.
                    flxAdjustment(row, 4) = flxAdjustment(row, 18)
                    flxAdjustment(row, 22) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    flxAdjustment(row, 6) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    flxAdjustment(row, 20) = listInvBinExt.Item(intSelectedIndex).lngBinId
                End If
            End If

        Catch ex As Exception
            ' Any failure shows the error dialog and closes the whole form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Validates a changed issue quantity against bin assignments. It assigns a bin automatically
    ''' when it can, otherwise it opens the multi-bin picker; when no picker is needed, it records
    ''' the quantity as accepted.
    ''' </summary>
    Private Sub checkQtyAvailableInBinForIssue(row As Integer)

        Try
            Dim slocationname As String = cboLocation.Text
            Dim strPartNumber As String = flxAdjustment(row, 1)
            Dim decQty As Decimal = flxAdjustment(row, 4)
            Dim decprevqty As Decimal = flxAdjustment(row, 18)
            Dim strPreviousBinCode As String = flxAdjustment(row, 22)
            ' An empty column 19 becomes 0. rowId serves both as the assignment key and as a grid
            ' row index when reading the rowguid in column 23.
            Dim rowId As Integer = IIf(String.IsNullOrEmpty(flxAdjustment(row, 19)), 0, flxAdjustment(row, 19))
            Dim isUnassignedRow As Boolean = flxAdjustment(row, 15)
            Dim intSelectedIndex As Integer = -1

            Dim fromPicker As Boolean = False
            Dim previousBincode As String = flxAdjustment(row, 22)
            Dim previousBinId As String = flxAdjustment(row, 20)
            ' There are three cases: no bin yet, a single bin (no comma in the bin ids of column
            ' 20), or several bins.
            If String.IsNullOrEmpty(strPreviousBinCode) Then
                If mSystemVariables.PL_BinAllow Then
                    ' Compares against the new quantity in column 4.
                    intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.decAvail >= decQty AndAlso x.strLocName = slocationname)
                    If intSelectedIndex < 0 Then
                        intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = slocationname)
                        If intSelectedIndex < 0 Then
                            If listInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = slocationname).Count = 1 Then
                                intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.rowguid = flxAdjustment(rowId, 23))
                            End If
                        End If
                    End If
                Else
                    ' Without bin allowance, any bin for the part and location is taken regardless
                    ' of availability.
                    intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = slocationname)
                    If intSelectedIndex < 0 Then
                        intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = slocationname)
                        If intSelectedIndex < 0 Then
                            If listInvBinExt.Where(Function(x) x.strPartNumber = strPartNumber AndAlso x.strLocName = slocationname).Count = 1 Then
                                intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.rowguid = flxAdjustment(rowId, 23))
                            End If
                        End If
                    End If
                End If

                ' A found bin is written into the bin columns, and its quantity is booked through
                ' UpdateBinQtyAssignList. Otherwise the user must pick.
                If intSelectedIndex > -1 Then
                    flxAdjustment(row, 22) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    flxAdjustment(row, 20) = listInvBinExt.Item(intSelectedIndex).lngBinId
                    flxAdjustment(row, 6) = listInvBinExt.Item(intSelectedIndex).strBinCode
                    UpdateBinQtyAssignList(row, strPartNumber, listInvBinExt.Item(intSelectedIndex).strBinCode, decQty, listInvBinExt.Item(intSelectedIndex).lngBinId)
                Else
                    fromPicker = True
                End If
            ElseIf Not CStr(IIf(String.IsNullOrEmpty(flxAdjustment(row, 20)), 0, flxAdjustment(row, 20))).Contains(",") Then
                Dim lngBinId As Long = IIf(String.IsNullOrEmpty(flxAdjustment(row, 20)), 0, flxAdjustment(row, 20))
                ' The line can be re-booked on its existing bin only when exactly one assignment
                ' exists for its row id.
                If listInvBinExtRowID.Where(Function(x) x.intRowId = rowId).ToList.Count = 1 Then
                    If mSystemVariables.PL_BinAllow Then
                        intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.strBinCode = strPreviousBinCode AndAlso x.strLocName = slocationname)
                    Else
                        ' Without bin allowance, the bin is matched by the rowguid stored in
                        ' column 23 of grid row rowId instead of by bin code.
                        intSelectedIndex = listInvBinExt.FindIndex(Function(x) x.strPartNumber = strPartNumber AndAlso x.rowguid = flxAdjustment(rowId, 23) AndAlso x.strLocName = slocationname)
                    End If
                    If intSelectedIndex > -1 Then
                        flxAdjustment(row, 22) = listInvBinExt.Item(intSelectedIndex).strBinCode
                        flxAdjustment(row, 20) = listInvBinExt.Item(intSelectedIndex).lngBinId
                        flxAdjustment(row, 6) = listInvBinExt.Item(intSelectedIndex).strBinCode
                        ' Re-books the new quantity on the same bin code and on the bin id taken
                        ' from column 20.
                        UpdateBinQtyAssignList(row, strPartNumber, strPreviousBinCode, decQty, lngBinId)
                        'version_64 Start
                        If CBool(flxAdjustment(row, 15)) And CDec(flxAdjustment(row, 4)) <> CDec(flxAdjustment(row, 18)) Then
                            flxAdjustment(row, 14) = "Unassigned"
                        End If
                        'version_64 End
                    Else
                        fromPicker = True
                    End If
                Else
                    fromPicker = True
                End If
            ElseIf CDec(flxAdjustment(row, 4)) <> CDec(flxAdjustment(row, 18)) Then
                fromPicker = True
            End If

            If mSystemVariables.PL_BinAllow Then
                ' Column 21 is False only when exactly one record for the part carries the rowguid
                ' from column 23 of row rowId; otherwise it is True.
                If listInvBinExt.FindAll(Function(x) x.strPartNumber = strPartNumber And x.rowguid = flxAdjustment(rowId, 23)).Count = 1 Then
                    flxAdjustment(row, 21) = False
                Else   'version_73
                    flxAdjustment(row, 21) = True
                End If
            End If

            If fromPicker Then
                openPickerForIssue(row)
            Else
                ' Without a picker, the new quantity becomes the baseline for later reverts.
                flxAdjustment(row, 18) = decQty
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the picker in multiple-issue mode so the user can spread the line's quantity over
    ''' several bins, then writes the resulting bin codes and ids back to the row.
    ''' </summary>
    Private Sub openPickerForIssue(row As Integer)

        Try
            If Len(CStr(flxAdjustment(row, 1))) = 0 Then Exit Sub

            Dim slocationname As String = cboLocation.Text
            Dim strPartNumber As String = flxAdjustment(row, 1)
            Dim decqtytorelease As Decimal = flxAdjustment(row, 4)
            Dim strbincodes As String = String.Empty
            Dim strbinids As String = String.Empty

            ' Passes this row's existing assignments and its bin entries, both filtered by the
            ' grid row index.
            Dim dlg As New winInvLocBinPicker(InvLocationBinPickerModuleType.MultipleIssueQty, flxAdjustment(row, 1), cboLocation.Text, flxAdjustment(row, 4), listInvBinExtRowID.Where(Function(x) x.intRowId = row).ToList, listInvBinExt.Where(Function(x) x.intRowId = row).ToList, False, "", "", False, False, False, False, False, False, 0D)
            If dlg.ShowDialog = True Then
                For lloop As Integer = 0 To dlg.dtLocationBin.Rows.Count - 1
                    ' Every picker row is booked, including zero quantities, so availability for
                    ' dropped bins is restored too.
                    UpdateBinQtyAssignList(row, strPartNumber, dlg.dtLocationBin.Rows(lloop).Item("strBinCode"), dlg.dtLocationBin.Rows(lloop).Item("decIssueQty"), dlg.dtLocationBin.Rows(lloop).Item("lngBinId"))
                    If CDec(dlg.dtLocationBin.Rows(lloop).Item("decIssueQty")) <> 0 Then
                        strbincodes = strbincodes & "," & dlg.dtLocationBin.Rows(lloop).Item("strBinCode")
                        strbinids = strbinids & "," & dlg.dtLocationBin.Rows(lloop).Item("lngBinId")
                    Else
                        ' A zeroed bin's assignment is removed. This lookup is keyed by the grid
                        ' row index, while UpdateBinQtyAssignList keys by column 19.
                        Dim rowindex As Integer = listInvBinExtRowID.FindIndex(Function(x) x.intRowId = row AndAlso x.strPartNumber = flxAdjustment(row, 1) AndAlso x.strBinCode = dlg.dtLocationBin.Rows(lloop).Item("strBinCode") AndAlso x.strLocName = cboLocation.Text)
                        If rowindex > -1 Then
                            listInvBinExtRowID.Remove(listInvBinExtRowID.Item(rowindex))
                        End If
                    End If
                Next
                dlg = Nothing

                ' Each bin is appended with a leading comma. For example, bins A (5), B (0) and C
                ' (3) give ",A,C", which trims to "A,C", and column 6 then shows "<Multiple>".
                strbincodes = strbincodes.Trim(",")
                strbinids = strbinids.Trim(",")
                flxAdjustment(row, 22) = strbincodes
                flxAdjustment(row, 20) = strbinids
                If strbincodes.Contains(",") Then
                    flxAdjustment(row, 6) = "<Multiple>"
                Else
                    flxAdjustment(row, 6) = strbincodes
                End If
                ' Removes any remaining zero-quantity assignments from all lines, not just this
                ' one.
                listInvBinExtRowID.RemoveAll(Function(x) x.decIssueQty = 0)
                'version_64 Start
                If flxAdjustment(row, 15) Then
                    flxAdjustment.Rows(row).UserData = Nothing
                    flxAdjustment(row, 14) = "Unassigned"
                End If
                'version_64 End
            Else
                ' Cancelling restores the last accepted quantity and leaves the bins untouched.
                flxAdjustment(row, 4) = flxAdjustment(row, 18)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses a deleted line's effect on bin availability, then drops its assignments.
    ''' </summary>
    Private Sub AdjustQtyOnRowDelete(row As Integer)
        Dim BinList As List(Of InvBinExt) = listInvBinExtRowID.Where(Function(x) x.intRowId = row).ToList
        If BinList IsNot Nothing Then
            For Each item In BinList
                Dim intindex As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = item.intRowId AndAlso x.strPartNumber = item.strPartNumber AndAlso x.strLocName = item.strLocName AndAlso x.strBinCode = item.strBinCode)
                If intindex > -1 Then
                    ' An issue gives back the taken quantity, and an addition withdraws the added
                    ' quantity. Other document types only drop the assignments.
                    If AdjustmentType = PL_AdjustmentDocType.Issue Then
                        listInvBinExt.Item(intindex).decAvail += item.decIssueQty
                    ElseIf AdjustmentType = PL_AdjustmentDocType.Addition Then
                        listInvBinExt.Item(intindex).decAvail -= item.decIssueQty
                    End If
                End If
            Next
        End If
        ' Runs even when nothing matched, so no assignments remain for the deleted row index.
        listInvBinExtRowID.RemoveAll(Function(x) x.intRowId = row)
    End Sub

    ''' <summary>
    ''' Sets this line's quantity on one bin, keeping the bin's availability and the line's
    ''' assignment record consistent.
    ''' </summary>
    Private Sub UpdateBinQtyAssignList(row As Integer, strPartNumber As String, strBinCode As String, decQty As Decimal, lngBinId As Long)
        Dim pInvBinExt As New InvBinExt

        ' The assignment key is column 19, not the grid row index.
        pInvBinExt.intRowId = flxAdjustment(row, 19)
        pInvBinExt.strPartNumber = strPartNumber
        pInvBinExt.strBinCode = strBinCode
        pInvBinExt.strLocName = cboLocation.Text
        pInvBinExt.decIssueQty = decQty
        pInvBinExt.lngBinId = lngBinId
        ' The bin record must match row id, part, location and bin code. With no match, nothing is
        ' recorded.
        Dim intindex As Integer = listInvBinExt.FindIndex(Function(x) x.intRowId = pInvBinExt.intRowId AndAlso x.strPartNumber = pInvBinExt.strPartNumber AndAlso x.strLocName = pInvBinExt.strLocName AndAlso x.strBinCode = pInvBinExt.strBinCode)
        If intindex > -1 Then
            ' The net effect is that availability changes by old minus new quantity. For example,
            ' with availability 10 and a previous issue of 3, a new quantity of 5 gives 10 − 5 + 3
            ' = 8, and the record then holds 5.
            listInvBinExt.Item(intindex).decAvail -= decQty
            Dim rowindex As Integer = listInvBinExtRowID.FindIndex(Function(x) x.intRowId = pInvBinExt.intRowId AndAlso x.strPartNumber = pInvBinExt.strPartNumber AndAlso x.strLocName = pInvBinExt.strLocName AndAlso x.strBinCode = pInvBinExt.strBinCode)
            If rowindex > -1 Then
                listInvBinExt.Item(intindex).decAvail += listInvBinExtRowID.Item(rowindex).decIssueQty
                listInvBinExtRowID.Item(rowindex).decIssueQty = decQty

                ' The assignment keeps a copy of the bin's availability after the change.
                listInvBinExtRowID.Item(rowindex).decAvail = listInvBinExt.Item(intindex).decAvail
            Else
                ' A first assignment for this bin is added with the availability remaining after
                ' the deduction.
                pInvBinExt.decAvail = listInvBinExt.Item(intindex).decAvail
                listInvBinExtRowID.Add(pInvBinExt)
            End If
        End If
    End Sub
End Class
End Namespace
