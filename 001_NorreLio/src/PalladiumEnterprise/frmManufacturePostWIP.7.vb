' Handles editing for two grids on the manufacturing WIP posting form: machinery lines in
' flxMachinery and recovery-cost lines in flxOverheads. Each grid follows the same pattern. Rows
' whose column 0 holds a positive integer are partly locked and cannot be deleted, while other
' rows can be freely edited or removed. The Add buttons pull rows from picker dialogs, skipping
' duplicates, and then replay the grid's AfterEdit handler so that derived columns are filled in.
' For overheads, AfterEdit keeps issue (column 8) and return (column 9) mutually exclusive,
' validates them against the remaining amount, and copies the signed net into column 10.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Utils

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    Private Sub flxMachinery_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMachinery.BeforeEdit
        ' Rows with a positive column 0 cannot have columns 4, 6 or 8 edited. If column 0 does not
        ' convert to an integer (for example, it is blank), the empty Catch lets the edit go
        ' ahead.
        If e.Col = 4 Or e.Col = 6 Or e.Col = 8 Then
            Try
                If CInt(flxMachinery.Item(e.Row, 0)) > 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        ' Columns 19 to 21 are locked only when the row has a positive column 0 and columns 10, 11
        ' and 12 are all zero.
        If e.Col = 19 Or e.Col = 20 Or e.Col = 21 Then
            Try
                If CInt(flxMachinery.Item(e.Row, 0)) > 0 And CDec(flxMachinery.Item(e.Row, 10)) = 0 And CDec(flxMachinery.Item(e.Row, 11)) = 0 And CDec(flxMachinery.Item(e.Row, 12)) = 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If
    End Sub

    Private Sub flxMachinery_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxMachinery.RowColChange
        ' A count of 1 means only the header row remains, so there is nothing to delete.
        If flxMachinery.Rows.Count - 1 = 0 Then
            btnMachDelete.Enabled = False
        Else
            Try
                If CInt(flxMachinery.Item(flxMachinery.Row, 0)) > 0 Then
                    btnMachDelete.Enabled = False
                Else
                    btnMachDelete.Enabled = True
                End If
            Catch
                ' A column 0 that cannot be converted is treated like an unlocked row, so delete
                ' stays enabled.
                btnMachDelete.Enabled = True
            End Try
        End If
    End Sub

    Private Sub btnMachAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMachAdd.Click
        Try
            flxMachinery.FinishEditing()

            Dim lstStrings As New List(Of String)
            lstStrings.Add(cboWorkCentre.Text)
            ' The picker receives the current work centre text as its only filter string. Exit Sub
            ' inside the Using block still disposes the dialog.
            Using frmName As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Machinery, lstStrings)

            If frmName.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim rowC1 As Row
            For L As Integer = 1 To frmName.flxPicker.Rows.Count - 1
                If CBool(frmName.flxPicker.Item(L, 0)) = True Then
                    Dim blnGoAhead As Boolean = False

                    ' blnGoAhead becomes True when a duplicate is found: the picked code (picker
                    ' column 1) already exists in column 2, compared case-insensitively. Only rows
                    ' with no match are added.
                    For M As Integer = 1 To flxMachinery.Rows.Count - 1
                        If StrComp(CStr(flxMachinery.Item(M, 2)), CStr(frmName.flxPicker.Item(L, 1)), vbTextCompare) = 0 Then
                            blnGoAhead = True
                            Exit For
                        End If
                    Next
                    If blnGoAhead = False Then
                        rowC1 = flxMachinery.Rows.Add
                        rowC1.Item(1) = ""
                        rowC1.Item(2) = CStr(frmName.flxPicker.Item(L, 1))
                        rowC1.Item(3) = CStr(frmName.flxPicker.Item(L, 2))
                        rowC1.Item(4) = CDec(0)
                        ' Columns 5, 7 and 9 are filled from picker columns 3, 4 and 5. Their
                        ' paired columns 4, 6 and 8 start at zero.
                        rowC1.Item(5) = CDec(frmName.flxPicker.Item(L, 3))
                        rowC1.Item(6) = CDec(0)
                        rowC1.Item(7) = CDec(frmName.flxPicker.Item(L, 4))
                        rowC1.Item(8) = CDec(0)
                        rowC1.Item(9) = CDec(frmName.flxPicker.Item(L, 5))
                        rowC1.Item(10) = CDec(0)
                        rowC1.Item(11) = CDec(0)
                        rowC1.Item(12) = CDec(0)
                        rowC1.Item(13) = CDec(0)
                        rowC1.Item(14) = CDec(0)
                        rowC1.Item(15) = CDec(0)
                        rowC1.Item(16) = CDec(0)
                        rowC1.Item(17) = CDec(0)
                        rowC1.Item(18) = CDec(0)
                        rowC1.Item(19) = CDec(0)
                        rowC1.Item(20) = CDec(0)
                        rowC1.Item(21) = CDec(0)

                        ' Runs the grid's AfterEdit logic for column 13 on the new last row, as if
                        ' the user had edited that cell, so that the row's dependent values are
                        ' set.
                        Dim e2 As New Global.C1.Win.C1FlexGrid.RowColEventArgs(flxMachinery.Rows.Count - 1, 13)
                        Call flxMachinery_AfterEdit(Nothing, e2)
                    End If
                End If
            Next
            End Using

            Call SetFocusOnGrids(flxMachinery, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnMachDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMachDelete.Click
        Try
            flxMachinery.FinishEditing()

            ' Rows with a positive column 0 are never removed, even if the button was enabled.
            If CInt(flxMachinery.Item(flxMachinery.Row, 0)) > 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this Component Machinery (" & CStr(flxMachinery.Item(flxMachinery.Row, 2)) & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            flxMachinery.Rows.Remove(flxMachinery.Row)

            Call SetFocusOnGrids(flxMachinery, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnAutoFillOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFillOver.Click
        flxOverheads.FinishEditing()
        ' Column 9 is the return amount, so rows that already have a return are left alone.
        For L As Integer = 1 To flxOverheads.Rows.Count - 1
            If CDec(flxOverheads.Item(L, 9)) = 0 Then
                Try
                    ' Sets the issue to the remaining amount, column 5 minus column 7, with a
                    ' floor of zero. For example, 100 and 30 give 70, while 20 and 30 give 0. The
                    ' subtraction uses late binding on the cell objects, so a cell that is blank
                    ' or not numeric falls into the Catch and sets the issue to 0.
                    If CDec(flxOverheads.Item(L, 5) - flxOverheads.Item(L, 7)) < 0 Then
                        flxOverheads.Item(L, 8) = CDec(0)
                    Else
                        flxOverheads.Item(L, 8) = CDec(flxOverheads.Item(L, 5) - flxOverheads.Item(L, 7))
                    End If
                    Dim e2 As New Global.C1.Win.C1FlexGrid.RowColEventArgs(L, 8)
                    ' Replays the column 8 branch so that column 9 is cleared and column 10 is
                    ' synced, exactly as for a manual edit.
                    Call flxOverheads_AfterEdit(Nothing, e2)
                Catch ex As Exception
                    flxOverheads.Item(L, 8) = CDec(0)
                End Try
            End If
        Next

    End Sub

    Private Sub flxOverheads_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOverheads.AfterEdit

        ' Changing column 5 clears both the issue and the return, then reruns the column 8 branch
        ' so that column 10 is reset as well.
        If e.Col = 5 Then
            flxOverheads.Item(e.Row, 8) = CDec(0)
            flxOverheads.Item(e.Row, 9) = CDec(0)
            Dim e2 As New Global.C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 8)
            Call flxOverheads_AfterEdit(Nothing, e2)
        End If

        If e.Col = 8 Then
            Try
                ' A nonzero issue clears any return, so a row carries at most one of the two.
                If CDec(flxOverheads.Item(e.Row, e.Col)) <> 0 Then
                    flxOverheads.Item(e.Row, 9) = CDec(0)
                End If
                ' Negative entries are flipped to positive. The direction of the movement is
                ' expressed later, through the sign in column 10.
                If flxOverheads.Item(e.Row, e.Col) < CDec(0) Then
                    flxOverheads.Item(e.Row, e.Col) = flxOverheads.Item(e.Row, e.Col) * CDec(-1)
                End If
                ' The over/under check runs only when column 1 has text. Remaining is column 5
                ' minus column 7. For example, with 100 and 30 the remaining is 70, so an issue of
                ' 80 counts as an over issue and an issue of 50 as an under issue.
                If CStr(flxOverheads.Item(e.Row, 1)).Length > 0 Then
                    If CDec(flxOverheads.Item(e.Row, 5) - flxOverheads.Item(e.Row, 7)) < CDec(flxOverheads.Item(e.Row, e.Col)) Then
                        ' When blnOverUnder is False, both over and under issues are rejected.
                        ' When it is True, an over issue is confirmed with the user and an under
                        ' issue is accepted silently.
                        If blnOverUnder = False Then
                            ' The Catch below shows this message and resets the issue to 0.
                            Throw New InvalidUserOperationException("Over Issue Is Not Allowed. Contact Your System Administrator.")
                        Else
                            If MessageBox.Show("You are about to Over Issue." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                ' Declining the over issue caps the issue at the remaining amount,
                                ' which is 70 in the example above.
                                flxOverheads.Item(e.Row, e.Col) = CDec(flxOverheads.Item(e.Row, 5) - flxOverheads.Item(e.Row, 7))
                            End If
                        End If
                    Else
                        If CDec(flxOverheads.Item(e.Row, 5) - flxOverheads.Item(e.Row, 7)) > CDec(flxOverheads.Item(e.Row, e.Col)) Then
                            If blnOverUnder = False Then
                                Throw New InvalidUserOperationException("Under Issue Is Not Allowed. Contact Your System Administrator.")
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any failure, whether thrown by the checks above or caused by a bad conversion,
                ' leaves the issue at 0.
                ErrorDialog.Show(ex, Me, False)
                flxOverheads.Item(e.Row, e.Col) = CDec(0)
            End Try
            ' Column 10 holds the signed net movement, which is positive for an issue.
            flxOverheads.Item(e.Row, 10) = flxOverheads.Item(e.Row, e.Col)
        End If

        If e.Col = 9 Then
            Try
                ' A nonzero return clears any issue, which mirrors the column 8 branch.
                If CDec(flxOverheads.Item(e.Row, e.Col)) <> 0 Then
                    flxOverheads.Item(e.Row, 8) = CDec(0)
                End If
                If CDec(flxOverheads.Item(e.Row, e.Col)) < 0 Then
                    flxOverheads.Item(e.Row, e.Col) = flxOverheads.Item(e.Row, e.Col) * CDec(-1)
                End If
                ' The limit applies only when column 0 is positive. A return larger than the
                ' amount in column 7 is rejected and reset to 0, so with column 7 at 30 a return
                ' of 40 is refused.
                If CInt(flxOverheads.Item(flxOverheads.Row, 0)) > 0 And CDec(flxOverheads.Item(e.Row, e.Col)) > 0 Then
                    If CDec(flxOverheads.Item(e.Row, e.Col)) > CDec(flxOverheads.Item(e.Row, 7)) Then
                        MessageBox.Show("Return Amount cannot be Greater than the Issued Amount.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        flxOverheads.Item(e.Row, e.Col) = CDec(0)
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                flxOverheads.Item(e.Row, e.Col) = CDec(0)
            End Try
            ' Returns are stored negated in column 10. For example, a return of 25 becomes -25.
            flxOverheads.Item(e.Row, 10) = flxOverheads.Item(e.Row, e.Col) * CDec(-1)
        End If
    End Sub

    Private Sub flxOverheads_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOverheads.BeforeEdit
        ' For rows with a positive column 0, the centre (column 4) and column 5 are fixed.
        If e.Col = 4 Or e.Col = 5 Then
            Try
                If CInt(flxOverheads.Item(e.Row, 0)) > 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        ' For such rows, a return can only be entered when column 7 is nonzero.
        If e.Col = 9 Then
            Try
                If CInt(flxOverheads.Item(e.Row, 0)) > 0 And CDec(flxOverheads.Item(e.Row, 7)) = 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

    End Sub

    Private Sub flxOverheads_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOverheads.CellButtonClick
        Try
            If e.Col = 4 Then
                ' Stores the selected node's full path as the visible centre text, and its Tag in
                ' column 6. If no node is selected, the resulting exception is shown through
                ' ErrorDialog.
                Using frmPicker As New frmCentersPicker(False, False, "")
                frmPicker.LoadTheForm()
                If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxOverheads.Item(e.Row, 4) = frmPicker.trvCenters.SelectedNode.FullPath
                flxOverheads.Item(e.Row, 6) = frmPicker.trvCenters.SelectedNode.Tag
                End Using

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxOverheads_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxOverheads.RowColChange
        ' This mirrors flxMachinery_RowColChange: delete is disabled when only the header row is
        ' present or when column 0 is positive.
        If flxOverheads.Rows.Count - 1 = 0 Then
            btnOverDelete.Enabled = False
        Else
            Try
                If CInt(flxOverheads.Item(flxOverheads.Row, 0)) > 0 Then
                    btnOverDelete.Enabled = False
                Else
                    btnOverDelete.Enabled = True
                End If
            Catch
                btnOverDelete.Enabled = True
            End Try
        End If

    End Sub

    Private Sub btnOverAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverAdd.Click
        Try
            flxOverheads.FinishEditing()

            Using frmName As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, True, "", "", mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

            If frmName.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim blnGoAhead As Boolean = False
            Dim rowC1 As Row

            ' A True value for blnGoAhead marks the picked account string as already present in
            ' column 2, compared case-insensitively. In that case no row is added and focus is not
            ' moved.
            For L As Integer = 1 To flxOverheads.Rows.Count - 1
                If StrComp(CStr(flxOverheads.Item(L, 2)), frmName.strPickedAcctDeptString, vbTextCompare) = 0 Then
                    blnGoAhead = True
                    Exit For
                End If
            Next

            If blnGoAhead = False Then
                rowC1 = flxOverheads.Rows.Add
                rowC1.Item(1) = ""
                rowC1.Item(2) = frmName.strPickedAcctDeptString
                rowC1.Item(3) = frmName.strPickedAccountDesc
                rowC1.Item(4) = ""
                rowC1.Item(5) = CDec(0)
                ' Column 6 is left unset here. It is filled only when a centre is picked through
                ' the column 4 cell button.
                rowC1.Item(7) = CDec(0)
                rowC1.Item(8) = CDec(0)
                rowC1.Item(9) = CDec(0)
                rowC1.Item(10) = CDec(0)
                Call SetFocusOnGrids(flxOverheads, False)
            End If
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnOverDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverDelete.Click
        Try
            flxOverheads.FinishEditing()

            ' As with machinery, rows with a positive column 0 are kept and the click does
            ' nothing.
            If CInt(flxOverheads.Item(flxOverheads.Row, 0)) > 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this Component Recovery Cost (" & CStr(flxOverheads.Item(flxOverheads.Row, 2)) & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            flxOverheads.Rows.Remove(flxOverheads.Row)

            Call SetFocusOnGrids(flxOverheads, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
