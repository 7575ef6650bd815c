' Runs the context-menu row insert and delete on the flxSerialNumbers grid, keeps the auto-assign
' button enabled in step with the lot list, and moves a lot or serial that the user checks in
' lvwSerialNumbers into the grid. The handlers share grid columns by index: 3 holds the lot or
' serial text, 4 the quantity, 7 the expiry and 17 an id that is matched against list sub-item 5.
' They also share the flags intType, blnDimensions, strAffectedModule and nudUnassigned. Each
' change to the grid ends with GoodToGo(False) or FlxAfterEdit so that totals and status refresh.
' DoSearch repopulates the list after rows are removed or cleared.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSerialNumbers
    Inherits System.Windows.Forms.Form

    'TASK:8921 GL Posting - G
    'End of TASK:8921
    'TASK:7462-2010
    'End Task:7462

    'TASK:392
    'END TASK:392
    'TASK:409
    'End Task

    'TASK:4376
    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        Try
            ' The code below writes defaults to Row - 1 and copies values from Row, so it relies
            ' on the cursor staying on the original row after Insert, which leaves the new row
            ' just above it.
            flxSerialNumbers.Rows.Insert(flxSerialNumbers.Row)

            ' Seeds the new row with the form's location and unit, a zero quantity and no lot
            ' text, so that a later check in the list can fill it.
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 1) = strLocation
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 4) = 0D
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 5) = strUnit
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 3) = ""

            If blnExpiryDate Then
                ' For intType 1 the expiry is derived from the transaction date and intExpireDays
                ' through clInvLotNumber. Every other case falls back to the current time.
                If intType = 1 Then
                    'TASK:409
                    flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 7) = clInvLotNumber.GetDefaultExpiryDate(dtTransactionDate, intExpireDays)
                    'END TASK:409
                Else
                    flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 7) = Date.Now
                End If
            Else
                flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 7) = Date.Now
            End If

            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 8) = ""
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 9) = 0D
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 10) = Date.Now
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 12) = intType
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 13) = intLineNo
            ' Columns 2 and 17 are copied from the row the new one was inserted above, so the new
            ' row inherits that row's id, which ItemChecked later compares with list sub-item 5.
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 2) = CStr(flxSerialNumbers.Item(flxSerialNumbers.Row, 2))
            'TASK:2678
            flxSerialNumbers.Item(flxSerialNumbers.Row - 1, 17) = CStr(flxSerialNumbers.Item(flxSerialNumbers.Row, 17))
            ' Moves the cursor to column 1 of the inserted row so that editing starts there.
            flxSerialNumbers.Select(flxSerialNumbers.Row - 1, 1, True)
            'END TASK:2678
            GoodToGo(False)
        Catch ex As Exception
            'TASKID:385 New Error Handling
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    'END TASK:4376

    'TASK:4376
    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        Try
            'TASK:1014
            If intType = 0 And blnDimensions = False Then
                ' For intType 0 without dimensions, a row can be deleted only while nudUnassigned
                ' is negative. For example, an unassigned value of 0 or 3 leaves the grid
                ' untouched.
                If nudUnassigned.Value >= 0 Then Exit Sub
            End If
            'End TASK:1014
            If Len(CStr(flxSerialNumbers.Item(flxSerialNumbers.Row, 0))) > 0 And intGRVAccrualType <> 0 Then
                'End TASK #2278
                Exit Sub
            End If
            'TASK:8921 GL Posting - G
            If Len(CStr(flxSerialNumbers.Item(flxSerialNumbers.Row, 0))) > 0 And intDAAccrualType <> 0 Then
                'End Task:8921
                Exit Sub
            End If

            ' Reached only when the guards above let it through: a row whose column 0 is filled
            ' cannot be removed while intGRVAccrualType or intDAAccrualType is non-zero.
            flxSerialNumbers.Rows.Remove(flxSerialNumbers.Row)
            GoodToGo(False)

            ' Row 0 is the header, so a count above 1 means at least one data row is left to
            ' select.
            If flxSerialNumbers.Rows.Count > 1 Then
                flxSerialNumbers.Select(1, 1, True)
            Else
                If intType = 1 Then
                    ' For intType 1 a blank row is added back, so that row 1 exists before it is
                    ' selected. Other types are left with only the header row.
                    ValidateGridAddNewIfNeeded(True, False)
                    flxSerialNumbers.Select(1, 1, True)
                End If
            End If

            ' Refreshes the list so that a lot freed by the deleted row can be offered again.
            DoSearch() '18927

        Catch ex As Exception
            'TASKID:385 New Error Handling
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    'END TASK:4376


    'TASK:3390
    Private Sub lvwSerialNumbers_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSerialNumbers.EnabledChanged
        btnAutoAssign.Enabled = lvwSerialNumbers.Enabled
    End Sub
    'End TASK:3390

    'Handles the select and deselect 
    Private Sub lvwSerialNumbers_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwSerialNumbers.ItemChecked
        Try
            'Task #921: Dont allow checkbox get checked/selected when form loading and allow IF < MIN..
            If blnLoading Then
                ' Check changes raised while the form loads are ignored, so the list's initial
                ' state does not write into the grid.
                Exit Sub
            End If
            'end of Task #921
            'TASK:232
            If String.IsNullOrWhiteSpace(strAffectedModule) OrElse strAffectedModule <> 4 And strAffectedModule <> 7 And 8 Then
                ' Setting Checked to False further down raises this event again, and that nested
                ' call returns here or at 118 because the item is now unchecked.
                If lvwSerialNumbers.Items(e.Item.Index).Checked = False Then Exit Sub
            Else
                If lvwSerialNumbers.Items(e.Item.Index).Checked = False Then
                    ' For the modules 4, 7 and 8, blnSelectedFromExistingLotNumbers follows the
                    ' check state of the item, and an uncheck stops processing.
                    blnSelectedFromExistingLotNumbers = False
                    Exit Sub
                Else
                    blnSelectedFromExistingLotNumbers = True
                End If
            End If
            'END OF TASK:232
            'TaskNo#10494

            Dim intCnt As Integer
            ' blnGridUpdated is set only when the list item is fully consumed and removed.
            ' blnRefreshed requests a DoSearch once a dimension row has been cleared.
            Dim blnGridUpdated As Boolean = False
            Dim blnRefreshed As Boolean = False

            'Task #903: Diluted code for doing total of Lot quantity when GRVs/RETGRVs selected as LOT are Equals..
            If intType = 1 Then 'TASK:392, THIS CODE IS ONLY RELATED TO GRV,Return Grv
                ' For modules 4, 7 and 8, lot text is wiped from rows with zero quantity, so those
                ' rows become empty slots for the loop at 196. For example, a row holding a lot
                ' with quantity 0 is blanked.
                If Not String.IsNullOrWhiteSpace(strAffectedModule) AndAlso (strAffectedModule = 4 Or strAffectedModule = 8 Or strAffectedModule = 7) Then
                    For intCnt = 1 To flxSerialNumbers.Rows.Count - 1
                        If Not String.IsNullOrWhiteSpace(flxSerialNumbers.Item(intCnt, 3)) AndAlso CDec(flxSerialNumbers.Item(intCnt, 4)) = 0 Then
                            flxSerialNumbers.Item(intCnt, 3) = String.Empty
                        End If
                    Next
                End If
                ' Looks for a row that already holds the same lot (case-insensitive) with the same
                ' column 17 id. A match tops that row up instead of filling a new one.
                For intCnt = 1 To flxSerialNumbers.Rows.Count - 1
                    If Len(CStr(flxSerialNumbers.Item(intCnt, 3))) > 0 Then
                        If StrComp(flxSerialNumbers.Item(intCnt, 3), lvwSerialNumbers.Items(e.Item.Index).Text, CompareMethod.Text) = 0 And CLng(flxSerialNumbers.Item(intCnt, 17)) = CLng(lvwSerialNumbers.Items(e.Item.Index).SubItems(5).Text) Then
                            'TASK:7393
                            If nudGenerate.Value > 0 Then
                                ' The top-up happens only while nudGenerate is positive. In every
                                ' case the handler then exits at 173.
                                If PL_BinAllow Then
                                    If listAvailableInvBinQty IsNot Nothing Then
                                        Dim invBin As InvBinExt = listAvailableInvBinQty.Where(Function(x) x.strLot = lvwSerialNumbers.Items(e.Item.Index).Text).FirstOrDefault
                                        If CDec(flxSerialNumbers.Item(intCnt, 4)) < invBin.decIssueQty Then
                                            ' Adds the list quantity, capped so that the row never
                                            ' exceeds decQuantity. For example, row 3, list 5 and
                                            ' decQuantity 6 gives 3 + 5 = 8, which is more than 6,
                                            ' so 3 is added and the row becomes 6.
                                            flxSerialNumbers.Item(intCnt, 4) += IIf((flxSerialNumbers.Item(intCnt, 4) + CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text)) > decQuantity, decQuantity - flxSerialNumbers.Item(intCnt, 4), CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text))
                                            FlxAfterEdit(4, intCnt, False, True)
                                        Else
                                            ' The row already meets the bin's issue quantity, so
                                            ' only the status is refreshed.
                                            GoodToGo(False)
                                        End If
                                    End If
                                Else
                                    ' When the list quantity is more than what is unassigned, only
                                    ' the unassigned amount is added and the list item stays. For
                                    ' example, list 10 with 4 unassigned adds 4.
                                    If CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) > nudUnassigned.Value Then

                                        'TASK:4376                                   
                                        flxSerialNumbers.Item(intCnt, 4) += nudUnassigned.Value

                                        FlxAfterEdit(4, intCnt, False, True)
                                        'END TASK:4376

                                    Else

                                        flxSerialNumbers.Item(intCnt, 4) += CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text)
                                        ' The whole list quantity was absorbed, so the item is
                                        ' taken out of the list.
                                        lvwSerialNumbers.Items(e.Item.Index).Remove()
                                        GoodToGo(False)

                                    End If
                                End If
                            End If

                            ' Returning here skips the empty-slot fill and the final uncheck
                            ' logic, whether or not a quantity was added.
                            Exit Sub
                        End If
                    End If
                Next
                'TaskNo#10494
                ValidateGridAddNewIfNeeded(False, False)
                'Task #10494: Just added it for some Behaviour when a lot num is selected in LOT.
            ElseIf blnDimensions Then
                'TASK:8113
                If blnDPSingleSN Then
                    ' In single-serial dimension mode the last row is cleared so that the new
                    ' selection replaces it. blnRefreshed makes DoSearch return the cleared lot to
                    ' the list.
                    If Len(flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 3)) > 0 Then
                        blnRefreshed = True
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 3) = ""
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 4) = 0D
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 7) = Date.Now
                        flxSerialNumbers.Item(flxSerialNumbers.Rows.Count - 1, 15) = Nothing
                    End If
                Else
                    ' Makes sure a blank row exists for the loop below to fill.
                    ValidateGridAddNewIfNeeded(False, False)
                End If
                'End TASK:8113
            End If

            For intCnt = 1 To flxSerialNumbers.Rows.Count - 1
                ' Only the first row with empty lot text takes the selection, because of the Exit
                ' For at 338. If no row is empty, nothing is written and the item is unchecked at
                ' the end.
                If Len(CStr(flxSerialNumbers.Item(intCnt, 3))) = 0 Then
                    If intType = 1 And blnExpiryDate Then

                        ' Both dates are formatted as zero-padded year-month-day strings, so
                        ' string order matches date order. Because the test is <=, an expiry on
                        ' the current day counts as expired.
                        If CDate(lvwSerialNumbers.Items(e.Item.Index).SubItems(2).Text).ToString("yyyy-MM-dd 00:00:00") <= Date.Now.ToString("yyyy-MM-dd 00:00:00") Then    'TaskNo#11429
                            ' intExpiryDateAuth 1 lets the user confirm the expired lot, and 2
                            ' refuses it outright. Any other value skips the check.
                            If intExpiryDateAuth = 1 Then
                                If MessageBox.Show(strNameConv & " Number has Expired." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                Else
                                    ' Answering No unchecks the item and leaves the grid
                                    ' unchanged.
                                    lvwSerialNumbers.Items(e.Item.Index).Checked = False : Exit Sub
                                End If
                            ElseIf intExpiryDateAuth = 2 Then
                                MessageBox.Show("Your System Administrator has determined that " & strNameConv & " Numbers with Expired Dates cannot be selected. Please select the appropriate " & strNameConv & " Number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                lvwSerialNumbers.Items(e.Item.Index).Checked = False : Exit Sub
                            End If
                        End If

                    End If
                    'End TASK:5770

                    'TASK:233
                    Dim blnSelectedFromExistingLot As Boolean = False
                    'END Task:233

                    flxSerialNumbers.Item(intCnt, 3) = lvwSerialNumbers.Items(e.Item.Index).Text
                    ' When the credit button is not selected, the id columns come from the list
                    ' item. Otherwise the row keeps its own column 17, which the bin lookup at 249
                    ' uses.
                    If blnCreditBtnSelected = False Then
                        'TASK:2678                    
                        flxSerialNumbers.Item(intCnt, 2) = lvwSerialNumbers.Items(e.Item.Index).SubItems(4).Text
                        flxSerialNumbers.Item(intCnt, 17) = lvwSerialNumbers.Items(e.Item.Index).SubItems(5).Text
                        'end TASK:2678                 
                    End If
                    ' Column 19 False turns the quantity cell in the grid on or off.
                    flxSerialNumbers.Item(intCnt, 19) = False 'This is used to disable/Enable qty field in Grid
                    'TASK:16879 Added GRV Return.
                    'TASK:392 grv/DRV/CLNT/Transfer accesible from one combo and it's being distinguised as intType 1
                    If intType = 1 And blnLotOverUnder = False Then 'TASK: 6843 Added extra condition

                        ' With bins allowed, the quantity is limited by the bin's issue quantity.
                        ' If listAvailableInvBinQty is Nothing, no quantity is written to the row.
                        If PL_BinAllow Then

                            If listAvailableInvBinQty IsNot Nothing Then

                                'Task #903: Attaching the Available qty with the selected Lot. And total of Same lot number..
                                'TASK:8044
                                Dim decResult As Decimal = 0
                                ' Totals column 4 over every row whose column 17 id matches list
                                ' sub-item 5.
                                For i As Integer = 1 To flxSerialNumbers.Rows.Count - 1
                                    If StrComp(CLng(flxSerialNumbers.Item(i, 17)), CLng(lvwSerialNumbers.Items(e.Item.Index).SubItems(5).Text), CompareMethod.Text) = 0 Then
                                        decResult += CDec(flxSerialNumbers.Item(i, 4))
                                    End If
                                Next
                                'End TASK:8044
                                Dim invBin As InvBinExt
                                'TASK:368
                                If blnCreditBtnSelected = False Then
                                    ' The bin record is found by lot text, or by packing line id
                                    ' when the credit button is selected. FirstOrDefault gives
                                    ' Nothing when nothing matches.
                                    invBin = listAvailableInvBinQty.Where(Function(x) x.strLot = lvwSerialNumbers.Items(e.Item.Index).Text).FirstOrDefault
                                Else
                                    Dim lngPackingLineId As Long = CLng(flxSerialNumbers.Item(intCnt, 17))
                                    invBin = listAvailableInvBinQty.Where(Function(x) x.lngInvStockTransPackingLineId = lngPackingLineId).FirstOrDefault
                                End If
                                'END TASK:368

                                If invBin IsNot Nothing Then
                                    ' When the list holds more than the bin can issue, only the
                                    ' bin amount is taken, scaled by decConvertionFactorValue if
                                    ' that is non-zero, and the list keeps the rest. For example,
                                    ' list 12, issue 5 and factor 2 puts 10 in the row and leaves
                                    ' 2.
                                    If CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) > invBin.decIssueQty And invBin.decIssueQty > 0 Then
                                        'TASK:6843
                                        If decConvertionFactorValue <> 0 Then
                                            flxSerialNumbers.Item(intCnt, 4) = invBin.decIssueQty * decConvertionFactorValue
                                            lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text = CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) - (invBin.decIssueQty * decConvertionFactorValue)
                                        Else
                                            flxSerialNumbers.Item(intCnt, 4) = invBin.decIssueQty
                                            lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text = CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) - invBin.decIssueQty
                                        End If
                                        'END TASK:6843
                                    Else
                                        ' The full list quantity moves into the row, so
                                        ' blnSelectedFromExistingLot lets the item be removed at
                                        ' 332.
                                        flxSerialNumbers.Item(intCnt, 4) = lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text
                                        blnSelectedFromExistingLot = True 'Task:232
                                        'TASK:233
                                        If Not String.IsNullOrWhiteSpace(strAffectedModule) AndAlso (strAffectedModule = 4 Or strAffectedModule = 8 Or strAffectedModule = 7) Then
                                            blnSelectedFromExistingLotNumbers = False
                                        End If
                                        'END TASK:233
                                    End If
                                Else
                                    ' Without a bin record the cap is nudUnassigned. For example,
                                    ' list 10 with 4 unassigned puts 4 in the row and leaves 6.
                                    ' With 0 unassigned, the full list quantity is taken.
                                    If CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) > nudUnassigned.Value And nudUnassigned.Value > 0 Then
                                        'TASK:2024
                                        flxSerialNumbers.Item(intCnt, 4) = nudUnassigned.Value
                                        lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text = CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) - nudUnassigned.Value
                                        'End Task:2024

                                    Else
                                        flxSerialNumbers.Item(intCnt, 4) = lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text
                                        blnSelectedFromExistingLot = True 'Task:232
                                        'TASK:233
                                        If Not String.IsNullOrWhiteSpace(strAffectedModule) AndAlso (strAffectedModule = 4 Or strAffectedModule = 8 Or strAffectedModule = 7) Then
                                            blnSelectedFromExistingLotNumbers = False
                                        End If
                                        'END TASK:233
                                    End If
                                End If
                                'End Task #903

                            End If

                        Else
                            ' Same nudUnassigned cap as at 275, for when bins are not allowed.
                            If CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) > nudUnassigned.Value And nudUnassigned.Value > 0 Then
                                'TASK:2024
                                flxSerialNumbers.Item(intCnt, 4) = nudUnassigned.Value
                                lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text = CDec(lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text) - nudUnassigned.Value
                                'End Task:2024
                            Else
                                flxSerialNumbers.Item(intCnt, 4) = lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text
                                blnSelectedFromExistingLot = True 'Task:232
                                'TASK:233
                                If Not String.IsNullOrWhiteSpace(strAffectedModule) AndAlso (strAffectedModule = 4 Or strAffectedModule = 8 Or strAffectedModule = 7) Then
                                    blnSelectedFromExistingLotNumbers = False
                                End If
                                'END TASK:233
                            End If
                        End If
                    Else
                        ' Other types, or when over/under quantities are allowed, always take the
                        ' full list quantity.
                        flxSerialNumbers.Item(intCnt, 4) = lvwSerialNumbers.Items(e.Item.Index).SubItems(1).Text
                        blnSelectedFromExistingLot = True 'Task:232
                    End If

                    'End TASK:392

                    flxSerialNumbers.Item(intCnt, 7) = lvwSerialNumbers.Items(e.Item.Index).SubItems(2).Text

                    'TASK:8113
                    If blnDimensions Then
                        ' Dimension rows also copy list sub-item 3 into column 15 and need a fresh
                        ' blank row. Other rows go through FlxAfterEdit as an edit of the lot
                        ' column.
                        flxSerialNumbers.Item(intCnt, 15) = lvwSerialNumbers.Items(e.Item.Index).SubItems(3).Text
                        ValidateGridAddNewIfNeeded(True, False)
                        GoodToGo(False)
                    Else
                        'Task:915 Added parameters to enable FlxAfter Edit's SofitEntry and SofitCalAndUpdate..
                        FlxAfterEdit(3, intCnt, True, True)
                        'End Task:915
                    End If
                    'END TASK:8113
                    If CStr(flxSerialNumbers.Item(intCnt, 3)).Length > 0 And blnSelectedFromExistingLot Then
                        ' Only a fully consumed item leaves the list. A partial take keeps the
                        ' item with its reduced remainder.
                        lvwSerialNumbers.Items(e.Item.Index).Remove()
                        'TASK:18927
                        blnGridUpdated = True
                        'END TASK:18927
                    End If

                    Exit For
                End If
            Next
            If blnRefreshed Then
                ' Runs after the single-serial row clear at 183, so the list reflects the lot that
                ' was released.
                DoSearch()            'TASK:8113
            End If
            'END TASK:4451


            'TaskNo#10494
            'Task #921: Chnaged the Code, Dont allow checkbox get checked/selected when form loading and allow IF < MIN..
            If String.IsNullOrWhiteSpace(strAffectedModule) OrElse strAffectedModule <> 4 And strAffectedModule <> 7 And 8 Then
                ' When the item was not fully consumed it is unchecked, so the same lot can be
                ' checked again for the remaining quantity.
                If blnGridUpdated = False Then
                    lvwSerialNumbers.Items(e.Item.Index).Checked = False
                End If
            ElseIf blnGridUpdated = False Then
                lvwSerialNumbers.Items(e.Item.Index).Checked = False
            Else
                ' Reached for modules 4, 7 and 8 after a full take, and resets the existing-lot
                ' flag.
                blnSelectedFromExistingLotNumbers = False
            End If
            'EndTaskNo#10494

        Catch ex As Exception
            'Task #921: here as well..
            blnSelectedFromExistingLotNumbers = False
            'end Task #921
            'TASKID:385 New Error Handling
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
