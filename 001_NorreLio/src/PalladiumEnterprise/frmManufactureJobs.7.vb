' Manages the work-centre list and the four component grids (inventory, labour, machinery,
' overheads) that hang off each work centre. Work centres in flxWorkCentres hold a code in column
' 1 and a name in column 2. Each component row stores its owning work-centre code in a fixed
' column: 7 for inventory, 11 for labour and machinery, 6 for overheads. Moving between
' work-centre rows shows that centre's components through DisplayComponentsByWorkCentre. Deleting
' a work centre removes its rows from every component grid and rebuilds the two combo boxes that
' mirror names and codes by index. Adding components goes through picker dialogs, skips duplicates
' within the same work centre and then calls CalcManufactureQty.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Exceptions
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

#Region "Work Centres"

    ''' <summary>
    ''' Cancelling the grid's own delete and clicking btnWorkCentreDelete sends a keyboard delete
    ''' through the confirmation prompt and the cascade that removes the centre's components; any
    ''' exception here is swallowed.
    ''' </summary>
    Private Sub flxWorkCentres_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxWorkCentres.BeforeDeleteRow

        Try

            e.Cancel = True
            btnWorkCentreDelete.PerformClick()

        Catch
        End Try

    End Sub

    Private Sub flxWorkCentres_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxWorkCentres.RowColChange

        Try

            ' Rows.Count - 1 is the number of data rows because row 0 is the header; with no work
            ' centres the label falls back to the caption kept in its Tag.
            If flxWorkCentres.Rows.Count - 1 = 0 Then
                lblComponents.Text = CStr(lblComponents.Tag)
            Else
                lblComponents.Text = "COMPONENTS - " & CStr(flxWorkCentres(flxWorkCentres.Row, 2)) 'WC
                ' Column 2 holds the name shown in the label and column 1 the code used to pick
                ' the components; focus is handed back to the work-centre grid afterwards.
                Call DisplayComponentsByWorkCentre(CStr(flxWorkCentres(flxWorkCentres.Row, 1))) 'Code
                flxWorkCentres.Focus()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub btnWorkCentreDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkCentreDelete.Click

        Dim strSelectedWorkCentre As String
        Dim strDeleteWorkCentre As String

        Try

            ' Commits any pending cell edit before the current row is read and removed.
            flxWorkCentres.FinishEditing()

            If flxWorkCentres.Rows.Count - 1 = 0 Then Exit Sub

            ' Remembers the name currently in the combo so the selection can be restored once the
            ' combo is rebuilt.
            strSelectedWorkCentre = cboWorkCentre.Text
            strDeleteWorkCentre = ""

            strDeleteWorkCentre = CStr(flxWorkCentres(flxWorkCentres.Row, 1)) 'code

            If MessageBox.Show("Are you sure you want to remove this Work Centre (" & strDeleteWorkCentre & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            ' If the deleted code is the one shown in cboWorkCentreSelected, the remembered name
            ' is cleared so the selection falls back to the first remaining work centre below.
            If strDeleteWorkCentre = cboWorkCentreSelected.Text Then
                strSelectedWorkCentre = ""
            End If

            flxWorkCentres.Rows.Remove(flxWorkCentres.Row)

            'delete components based on this work centre only. components shared on other work centres will remain
            For I As Integer = flxInventory.Rows.Count - 1 To 1 Step -1
                ' Each cascade loop runs from the last row down to 1 so that removing a row does
                ' not shift rows still to be checked, and the header row is never touched.
                ' CompareMethod.Text makes the match case-insensitive, so "wc1" matches "WC1".
                If StrComp(flxInventory(I, 7), strDeleteWorkCentre, CompareMethod.Text) = 0 Then
                    flxInventory.Rows.Remove(I)
                End If
            Next

            For I As Integer = flxLabour.Rows.Count - 1 To 1 Step -1
                ' Labour and machinery rows keep the work-centre code in column 11.
                If StrComp(flxLabour(I, 11), strDeleteWorkCentre, CompareMethod.Text) = 0 Then
                    flxLabour.Rows.Remove(I)
                End If
            Next

            For I As Integer = flxMachinery.Rows.Count - 1 To 1 Step -1
                If StrComp(flxMachinery(I, 11), strDeleteWorkCentre, CompareMethod.Text) = 0 Then
                    flxMachinery.Rows.Remove(I)
                End If
            Next

            For I As Integer = flxOverheads.Rows.Count - 1 To 1 Step -1
                ' Overhead rows keep the work-centre code in column 6.
                If StrComp(flxOverheads(I, 6), strDeleteWorkCentre, CompareMethod.Text) = 0 Then
                    flxOverheads.Rows.Remove(I)
                End If
            Next

            ' Both combos are refilled in the same grid order, so index N in cboWorkCentre (names)
            ' and index N in cboWorkCentreSelected (codes) always describe the same work centre;
            ' the index lookups below depend on that pairing.
            cboWorkCentre.Items.Clear()
            cboWorkCentreSelected.Items.Clear()

            For I As Integer = 1 To flxWorkCentres.Rows.Count - 1

                cboWorkCentre.Items.Add(CStr(flxWorkCentres(I, 2))) 'WC
                cboWorkCentreSelected.Items.Add(CStr(flxWorkCentres(I, 1))) 'CODE

            Next

            If strSelectedWorkCentre.Length = 0 Then
                Try
                    ' The first work centre's code is found in the code combo, and that index
                    ' selects the matching name. If no work centres remain, reading row 1 throws
                    ' and the selection is cleared instead.
                    cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(CStr(flxWorkCentres(1, 1))) 'CODE
                Catch
                    cboWorkCentre.SelectedIndex = -1
                End Try
            Else
                ' Otherwise the remembered name is looked up again; FindStringExact returns -1
                ' when it is gone, which leaves nothing selected.
                cboWorkCentre.SelectedIndex = cboWorkCentre.FindStringExact(strSelectedWorkCentre)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        ' Runs after the Try block even when an error was shown, resetting the label to its Tag
        ' caption.
        lblComponents.Text = CStr(lblComponents.Tag)
        SetFocusOnGrids(flxWorkCentres, True)

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        ' Row 1 is the first data row, so it cannot move up.
        If flxWorkCentres.Row <= 1 Then Exit Sub

        Try
            ' When blnAdjust is False and the row is about to become row 1, its code is selected
            ' first, so the combo keeps showing whichever centre sits at the top. For example,
            ' moving row 2 up selects row 2's code before the move.
            If blnAdjust = False And flxWorkCentres.Row - 1 = 1 Then
                cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(CStr(flxWorkCentres(flxWorkCentres.Row, 1))) 'CODE
            End If
            flxWorkCentres.Rows.Move(flxWorkCentres.Row, flxWorkCentres.Row - 1)
        Catch
        End Try

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        ' The last data row cannot move down.
        If flxWorkCentres.Row = flxWorkCentres.Rows.Count - 1 Then Exit Sub

        Try
            ' Moving row 1 down promotes row 2 to the top, so row 2's code is selected before the
            ' swap.
            If blnAdjust = False And flxWorkCentres.Row = 1 Then
                cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(CStr(flxWorkCentres(flxWorkCentres.Row + 1, 1))) 'CODE
            End If
            flxWorkCentres.Rows.Move(flxWorkCentres.Row, flxWorkCentres.Row + 1)
        Catch
        End Try

    End Sub

#End Region

    Private Sub btnCompAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompAdd.Click

        Dim frmII As frmInvPickerNew
        Dim decQty As Decimal
        Dim blnWorkCenterHasItem As Boolean = False

        Try

            ' Components must be attached to a work centre, so an empty work-centre grid is
            ' reported to the user as an invalid operation.
            If flxWorkCentres.Rows.Count - 1 = 0 Then
                Throw New InvalidUserOperationException("Please Select a Work Centre.")
            End If

            If tcComponent.SelectedTab Is tpgInventory Then

                flxInventory.FinishEditing()
                ' While this flag is set, flxInventory_RowColChange does nothing as rows are
                ' added; the Finally block clears it again.
                blnLoadComponent = True

                frmII = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")

                frmII.ShowList = True
                ' Cancelling leaves through Exit Sub, which still runs Finally but skips
                ' CalcManufactureQty after End Try.
                If frmII.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                decQty = 1
                For Each mItem As frmInvPickerNew.SelectedItem In frmII.SelectedItems

                    'Check to avoid duplicate items.
                    blnWorkCenterHasItem = False
                    For I As Integer = 1 To flxInventory.Rows.Count - 1
                        ' An item counts as a duplicate only when both the item code (column 2)
                        ' and the current work-centre code (column 7) match, so the same item may
                        ' appear once under each work centre.
                        If StrComp(flxInventory(I, 2), mItem.ItemCode, CompareMethod.Text) = 0 _
                            And StrComp(flxInventory(I, 7), CStr(flxWorkCentres(flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                            blnWorkCenterHasItem = True
                            Exit For
                        End If
                    Next

                    If blnWorkCenterHasItem = False Then

                        With flxInventory.Rows.Add
                            .Item(1) = ""
                            .Item(2) = mItem.ItemCode
                            .Item(3) = mItem.ItemDescription
                            .Item(4) = FetchInvLocation(mItem.ItemCode)

                            ' A zero or negative quantity from the picker becomes 1, so 0 gives 1
                            ' while 2.5 stays 2.5.
                            decQty = mItem.Quantity
                            If decQty <= 0 Then decQty = 1

                            .Item(6) = decQty
                            .Item(7) = CStr(flxWorkCentres(flxWorkCentres.Row, 1)) 'code

                            ' Both calls act on the row just added, the last one;
                            ' FlxAfterEdit_Inventory is run as though column 4 (location) had been
                            ' edited.
                            Call FetchStockUnit_Cost(mItem.ItemCode, flxInventory, flxInventory.Rows.Count - 1, True)
                            Call FlxAfterEdit_Inventory(4, flxInventory.Rows.Count - 1, False, False, False)

                        End With

                    End If

                Next

            ElseIf tcComponent.SelectedTab Is tpgLabour Then

                flxLabour.FinishEditing()

                ' The picker is given a list holding only the current work-centre code.
                Dim alWorkCentre As New List(Of String)
                alWorkCentre.Add(CStr(flxWorkCentres(flxWorkCentres.Row, 1)))

                Dim frmMP As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Labour, alWorkCentre)

                If frmMP.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                For I As Integer = 1 To frmMP.flxPicker.Rows.Count - 1
                    ' Column 0 of the picker is the tick box. Columns 1 to 5 supply the code,
                    ' description and three decimals copied into columns 2, 3, 6, 8 and 10, while
                    ' columns 4, 5, 7 and 9 start at 1.
                    If CBool(frmMP.flxPicker(I, 0)) = True Then

                        blnWorkCenterHasItem = False
                        For J As Integer = 1 To flxLabour.Rows.Count - 1
                            ' Duplicates are matched on the code in column 2 together with the
                            ' work-centre code in column 11.
                            If StrComp(flxLabour(J, 2), frmMP.flxPicker(I, 1), CompareMethod.Text) = 0 _
                                And StrComp(flxLabour(J, 11), CStr(flxWorkCentres(flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                                blnWorkCenterHasItem = True
                                Exit For
                            End If
                        Next

                        If blnWorkCenterHasItem = False Then
                            With flxLabour.Rows.Add
                                .Item(1) = ""
                                .Item(2) = CStr(frmMP.flxPicker(I, 1))
                                .Item(3) = CStr(frmMP.flxPicker(I, 2))
                                .Item(4) = 1D
                                .Item(5) = 1D
                                .Item(6) = CDec(frmMP.flxPicker(I, 3))
                                .Item(7) = 1D
                                .Item(8) = CDec(frmMP.flxPicker(I, 4))
                                .Item(9) = 1D
                                .Item(10) = CDec(frmMP.flxPicker(I, 5))
                                .Item(11) = CStr(flxWorkCentres(flxWorkCentres.Row, 1)) 'code
                            End With
                        End If
                    End If
                Next

            ElseIf tcComponent.SelectedTab Is tpgMachinery Then

                flxMachinery.FinishEditing()

                Dim alWorkCentre As New List(Of String)
                alWorkCentre.Add(CStr(flxWorkCentres(flxWorkCentres.Row, 1)))

                Dim frmMP As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Machinery, alWorkCentre)

                If frmMP.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                For I As Integer = 1 To frmMP.flxPicker.Rows.Count - 1
                    ' Same copying as for labour: ticked picker rows supply columns 2, 3, 6, 8 and
                    ' 10, and the other numeric columns start at 1.
                    If CBool(frmMP.flxPicker(I, 0)) = True Then

                        blnWorkCenterHasItem = False
                        For J As Integer = 1 To flxMachinery.Rows.Count - 1
                            If StrComp(flxMachinery(J, 2), frmMP.flxPicker(I, 1), CompareMethod.Text) = 0 _
                            And StrComp(flxMachinery(J, 11), CStr(flxWorkCentres(flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                                blnWorkCenterHasItem = True
                                Exit For
                            End If
                        Next

                        If blnWorkCenterHasItem = False Then
                            With flxMachinery.Rows.Add
                                .Item(1) = ""
                                .Item(2) = CStr(frmMP.flxPicker(I, 1))
                                .Item(3) = CStr(frmMP.flxPicker(I, 2))
                                .Item(4) = 1D
                                .Item(5) = 1D
                                .Item(6) = CDec(frmMP.flxPicker(I, 3))
                                .Item(7) = 1D
                                .Item(8) = CDec(frmMP.flxPicker(I, 4))
                                .Item(9) = 1D
                                .Item(10) = CDec(frmMP.flxPicker(I, 5))
                                .Item(11) = CStr(flxWorkCentres(flxWorkCentres.Row, 1)) 'code
                            End With
                        End If

                    End If
                Next

            ElseIf tcComponent.SelectedTab Is tpgOverheads Then

                flxOverheads.FinishEditing()

                Dim frm As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, True, "", "", , Date.MinValue, False, "", Nothing, False)

                If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' Only one account comes back from the picker. A duplicate is an equal
                ' account/department string in column 2 together with the same work-centre code in
                ' column 6.
                blnWorkCenterHasItem = False
                For I As Integer = 1 To flxOverheads.Rows.Count - 1
                    If StrComp(flxOverheads(I, 2), frm.strPickedAcctDeptString, CompareMethod.Text) = 0 _
                        And StrComp(flxOverheads(I, 6), CStr(flxWorkCentres(flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                        blnWorkCenterHasItem = True
                        Exit For
                    End If
                Next

                If blnWorkCenterHasItem = False Then
                    With flxOverheads.Rows.Add
                        .Item(1) = ""
                        .Item(2) = frm.strPickedAcctDeptString
                        .Item(3) = frm.strPickedAccountDesc
                        .Item(4) = ""
                        .Item(5) = 0D
                        .Item(6) = CStr(flxWorkCentres(flxWorkCentres.Row, 1)) 'code
                    End With
                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Reset on every exit path, including cancel and error, so later inventory row changes
            ' are handled again.
            blnLoadComponent = False

            ' Focus goes to the grid of the active tab; only the inventory grid passes True to
            ' SetFocusOnGrids.
            If tcComponent.SelectedTab Is tpgInventory Then
                Call SetFocusOnGrids(flxInventory, True)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                Call SetFocusOnGrids(flxLabour, False)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                Call SetFocusOnGrids(flxMachinery, False)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                Call SetFocusOnGrids(flxOverheads, False)
            End If
        End Try

        Call CalcManufactureQty()

    End Sub

    Private Sub btnCompViewImages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompViewImages.Click

        ' Needs a data row whose item code in column 2 is not empty.
        If flxInventory.Rows.Count - 1 = 0 Then Exit Sub
        If String.IsNullOrEmpty(CStr(flxInventory(flxInventory.Row, 2))) Then Exit Sub

        Call ImageDisplay(CStr(flxInventory(flxInventory.Row, 2)))

    End Sub

#Region "Inventory Tab"

    Private Sub flxInventory_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.BeforeEdit

        ' Column 3 can be edited only when the current user's MFBlockDescriptions flag is True;
        ' otherwise the edit is cancelled.
        If e.Col = 3 And mSystemVariables.PL_oCurrentUser.MFBlockDescriptions = False Then e.Cancel = True

    End Sub

    Private Sub flxInventory_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.AfterEdit
        FlxAfterEdit_Inventory(e.Col, e.Row, False, False, False)
    End Sub

    Private Sub flxInventory_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxInventory.RowColChange

        ' Ignored while btnCompAdd_Click is adding rows.
        If blnLoadComponent Then Exit Sub

        If flxInventory.Rows.Count - 1 = 0 Then
            btnCompViewImages.Enabled = False
        Else
            ' The image button follows the item code of the current row.
            btnCompViewImages.Enabled = ImageButtonEnabled(CStr(flxInventory(flxInventory.Row, 2)))
        End If

    End Sub

    Private Sub flxInventory_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.CellButtonClick

        Try

            If e.Col = 4 Then
                ' A location can be picked only after the row has an item code. The first selected
                ' entry's text is written to column 4, and the Using block disposes the dialog.
                If Len(CStr(flxInventory(e.Row, 2))) = 0 Then Exit Sub

                Using frmIWP As New frmInvLocationPicker(CStr(flxInventory(e.Row, 2)), True, 1, False)

                If frmIWP.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                flxInventory(e.Row, 4) = frmIWP.lvwInventory.SelectedItems(0).Text
                End Using
            End If

            ' The cell button in column 12 refreshes serial numbers for that row, and the one in
            ' column 9 opens the bin picker.
            If e.Col = 12 Then Call RefreshSerialNumbers_Inventory(e.Row)

            If e.Col = 9 Then Call OpenBinPicker(e.Row)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#End Region

#Region "Labour Tab"

    Private Sub flxLabour_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabour.AfterEdit
        FlxAfterEdit_Labour(e.Col, e.Row, False)
    End Sub

#End Region

#Region "Machinery Tab"

    Private Sub flxMachinery_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMachinery.AfterEdit
        FlxAfterEdit_Machinery(e.Col, e.Row, False)
    End Sub

#End Region

#Region "Overheads Tab"

    Private Sub flxOverheads_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOverheads.AfterEdit
        FlxAfterEdit_Overhead(e.Col, e.Row, False)
    End Sub

#End Region

    ''' <summary>
    ''' A keyboard delete on any of the four component grids is cancelled and sent to btnCompDelete,
    ''' so component removal always runs through that button's handler; errors are swallowed.
    ''' </summary>
    Private Sub flx_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.BeforeDeleteRow, flxLabour.BeforeDeleteRow, _
        flxOverheads.BeforeDeleteRow, flxMachinery.BeforeDeleteRow

        Try
            e.Cancel = True
            btnCompDelete.PerformClick()
        Catch
        End Try

    End Sub

End Class
End Namespace
