' Lets the user choose the manufactured item, keep a list of work centres, and attach inventory,
' labour, machinery and overhead rows to whichever work centre is selected. Each component row
' stores its work centre's code in a trailing column: 6 for inventory, 9 for labour and machinery,
' 5 for overheads. Those columns limit duplicate checks to one work centre and let a work centre's
' delete also remove its components. Choosing the item fills the unit, image menu and location
' list, using the shared connection cn, which is opened and then closed around each query.
' Selecting a work centre row calls DisplayComponentsByWorkCentre, and every component add copies
' that row's code.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

#Region "Components"
    'Special Methods to populate sub-component grids on this form.
    Private Sub cmdFindItem_Click(sender As Object, e As EventArgs) Handles cmdFindItem.Click
        ' The outer Try reports failures from the picker or the lookups; the inner Try covers only
        ' the location query and its connection handling.
        Try
            ' The multi-select controls are hidden below, so a single part comes back through
            ' strPickedPart and strPickedPartDesc.
            Using frmPick As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")
                frmPick.tssMultipleSelect.Visible = False
                frmPick.cboMultipleSelect.Visible = False
                frmPick.ShowList = True
                ' Cancelling leaves the current part, description and locations untouched; Exit
                ' Sub inside Using still disposes the picker.
                If frmPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                Me.txtPartNumber.Text = frmPick.strPickedPart
                Me.txtDesc.Text = frmPick.strPickedPartDesc
            End Using
            ' The unit and the image menu only need the part number text, so they are looked up
            ' after the picker has been disposed.
            Me.txtUnit.Text = FetchStockUnit(Me.txtPartNumber.Text)
            Me.mnuViewImages.Enabled = ImageButtonEnabled(Me.txtPartNumber.Text)
            ' Enabling the bottom area and its second panel opens work centre and component entry
            ' once an item has been chosen.
            Me.scBottom.Enabled = True
            Me.scBottom.Panel2.Enabled = True
            Try
                ' cn is shared, so it is opened only if it is not already open, and the Finally
                ' below closes it whatever happens.
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim strLoc As String = ""
                Me.cboLocation.Items.Clear()
                ' Returns each active location of intType 0 that holds the part, with its default
                ' flag, in name order.
                Dim cmd1 As New SqlCommand("SELECT tblInvExt.strLocName, tblInvExt.bitDefault FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE (tblInvLoc.intType = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strPartNumber = @SQPartNumber) ORDER BY tblInvExt.strLocName", cn)
                cmd1.Parameters.AddWithValue("@SQPartNumber", Me.txtPartNumber.Text)
                cmd1.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                Using readerMain As SqlDataReader = cmd1.ExecuteReader()
                    Do While readerMain.Read()
                        Me.cboLocation.Items.Add(CStr(readerMain(0)))
                        ' If more than one row is flagged as default, the last one read wins.
                        If CBool(readerMain(1)) Then strLoc = CStr(readerMain(0))
                    Loop
                    readerMain.Close()
                End Using
                ' FindStringExact gives -1 when strLoc is still empty or not listed. The user's
                ' default location is then tried, and if that is missing too the combo stays
                ' unselected.
                Me.cboLocation.SelectedIndex = Me.cboLocation.FindStringExact(strLoc)
                If Me.cboLocation.SelectedIndex = -1 Then Me.cboLocation.SelectedIndex = Me.cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

            Catch excSQL As Exception
                ' On a query failure the error is shown and the focus move to quantity is skipped;
                ' the Finally still runs first.
                ErrorDialog.Show(excSQL, Me, False)
                Exit Sub
            Finally
                Try
                    ' The close has its own Try so that a failure while closing cannot hide the
                    ' original error.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
            Me.nudQty.Focus()
        Catch exc As Exception
            ErrorDialog.Show(exc, Me, False)
        End Try
    End Sub
    Private Sub nudQty_Enter(sender As Object, e As EventArgs) Handles nudQty.Enter
        ' Selecting characters 0 to 1000 highlights the whole value, so typing replaces it instead
        ' of appending.
        Me.nudQty.Select(0, 1000)
    End Sub
    '
    'WORK CENTRES
    '
    Private Sub btnWorkCentreAdd_Click(sender As Object, e As EventArgs) Handles btnWorkCentreAdd.Click
        Try
            ' Commits any pending cell edit so the codes read below are current.
            Me.flxWorkCentres.FinishEditing()
            Dim lstCurrAcctDept As New List(Of String)
            For intRow As Integer = 1 To Me.flxWorkCentres.Rows.Count - 1
                ' Row 0 is the header and column 1 holds the code; all codes already present are
                ' handed to the picker.
                lstCurrAcctDept.Add(CStr(Me.flxWorkCentres(intRow, 1)))
            Next

            Dim frmFind As New frmManufacturePicker(frmManufacturePicker.TypeToFind.WorkCentre, lstCurrAcctDept)
            If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' In the picker grid, column 0 is the tick box, column 1 the code and column 2 the
            ' name; only ticked rows are added.
            For intRow As Integer = 1 To frmFind.flxPicker.Rows.Count - 1
                If CBool(frmFind.flxPicker(intRow, 0)) Then
                    Dim blnAlreadyExists As Boolean = False
                    For intCount As Integer = 1 To Me.flxWorkCentres.Rows.Count - 1   'see if Account already exists in grid
                        ' The comparison ignores case, so "WC1" and "wc1" count as the same work
                        ' centre and no second row is added.
                        If StrComp(CStr(Me.flxWorkCentres(intCount, 1)), CStr(frmFind.flxPicker(intRow, 1)), CompareMethod.Text) = 0 Then
                            blnAlreadyExists = True
                            Exit For
                        End If
                    Next
                    If blnAlreadyExists = False Then 'not in band, so add at end
                        Dim newRow As C1.Win.C1FlexGrid.Row
                        newRow = Me.flxWorkCentres.Rows.Add()
                        newRow(1) = CStr(frmFind.flxPicker(intRow, 1))
                        newRow(2) = CStr(frmFind.flxPicker(intRow, 2))
                        newRow(3) = "" 'default weight
                    End If
                End If
            Next
            ' Rows.Count - 1 is the number of data rows, so the component panel is enabled only
            ' while at least one work centre exists.
            If Me.flxWorkCentres.Rows.Count - 1 > 0 Then Me.scBottom.Panel2.Enabled = True Else Me.scBottom.Panel2.Enabled = False
        Catch exc As Exception
            ErrorDialog.Show(exc, Me, False)
        End Try
        ' Runs even after an error, because it sits outside the Try.
        SetFocusOnGrids(Me.flxWorkCentres, True)

    End Sub

    Private Sub flxWorkCentres_BeforeDeleteRow(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxWorkCentres.BeforeDeleteRow
        Try
            ' Cancelling the grid's own delete and pressing the button instead gives keyboard
            ' deletes the same confirmation and the same removal of components.
            e.Cancel = True
            Me.btnWorkCentreDelete.PerformClick()
        Catch
        End Try
    End Sub
    Private Sub flxWorkCentres_RowColChange(sender As Object, e As EventArgs) Handles flxWorkCentres.RowColChange
        Try
            ' With only the header left there is no work centre to show, so the label goes back to
            ' the base text kept in its Tag.
            If Me.flxWorkCentres.Rows.Count - 1 = 0 Then
                Me.lblComponents.Text = CStr(Me.lblComponents.Tag)
                Exit Sub
            End If
            Me.lblComponents.Text = "COMPONENTS - " & CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 2))
            ' Column 1 holds the code used to filter components, and column 2 holds the name shown
            ' in the label.
            Call Me.DisplayComponentsByWorkCentre(CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)))
            Me.flxWorkCentres.Focus()

        Catch exc As Exception
            ErrorDialog.Show(exc, Me, False)
        End Try
    End Sub
    Private Sub btnWorkCentreDelete_Click(sender As Object, e As EventArgs) Handles btnWorkCentreDelete.Click
        Dim strText As String
        Try
            Me.flxWorkCentres.FinishEditing()

            ' Nothing to delete when only the header row remains.
            If Me.flxWorkCentres.Rows.Count - 1 = 0 Then Exit Sub
            strText = ""
            strText = CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1))
            If MessageBox.Show("Are you sure you want to remove this Work Centre (" & strText & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
            ' strText still holds the removed code, so the loops below can find its components in
            ' every grid.
            Me.flxWorkCentres.Rows.Remove(Me.flxWorkCentres.Row)

            'also need to remove such components from the grids
            For intCount As Integer = Me.flxInventory.Rows.Count - 1 To 1 Step -1
                ' Rows are visited from last to first so a removal cannot shift rows still to be
                ' checked. Going forward with matches in rows 2 and 3, removing row 2 would move
                ' row 3 into slot 2, and it would be skipped.
                If StrComp(CStr(Me.flxInventory(intCount, 6)), strText, CompareMethod.Text) = 0 Then Me.flxInventory.Rows.Remove(intCount)
            Next
            For intCount As Integer = Me.flxLabour.Rows.Count - 1 To 1 Step -1
                If StrComp(CStr(Me.flxLabour(intCount, 9)), strText, CompareMethod.Text) = 0 Then Me.flxLabour.Rows.Remove(intCount)
            Next
            For intCount As Integer = Me.flxMachinery.Rows.Count - 1 To 1 Step -1
                If StrComp(CStr(Me.flxMachinery(intCount, 9)), strText, CompareMethod.Text) = 0 Then Me.flxMachinery.Rows.Remove(intCount)
            Next
            For intCount As Integer = Me.flxOverheads.Rows.Count - 1 To 1 Step -1
                If StrComp(CStr(Me.flxOverheads(intCount, 5)), strText, CompareMethod.Text) = 0 Then Me.flxOverheads.Rows.Remove(intCount)
            Next
        Catch exc As Exception
            ErrorDialog.Show(exc, Me, False)
        End Try
        ' The selected work centre has changed, so the label loses the old name.
        Me.lblComponents.Text = CStr(Me.lblComponents.Tag)
        SetFocusOnGrids(Me.flxWorkCentres, True)

    End Sub
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        'NOTE: This is for Resources only, not for Inventory
        If Me.flxWorkCentres.Row > 1 Then
            Try
                ' Row 1 is the first data row, hence the guard above; any failure from Move is
                ' ignored.
                Me.flxWorkCentres.Rows.Move(Me.flxWorkCentres.Row, Me.flxWorkCentres.Row - 1)
            Catch
            End Try
        End If

    End Sub
    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        'NOTE: This is for Resources only, not for Inventory
        If Me.flxWorkCentres.Row <> Me.flxWorkCentres.Rows.Count - 1 Then
            Try
                ' Rows.Count - 1 is the last data row, so the guard stops a move past the end.
                Me.flxWorkCentres.Rows.Move(Me.flxWorkCentres.Row, Me.flxWorkCentres.Row + 1)
            Catch
            End Try
        End If
    End Sub

    'MANAGE COMPONENTS
    Private Sub btnCompAdd_Click(sender As Object, e As EventArgs) Handles btnCompAdd.Click
        Try
            ' One button serves all four component tabs; the selected tab decides which grid and
            ' which picker are used.
            If Me.tcComponent.SelectedTab Is Me.tpgInventory Then
                'INVENTORY
                Me.flxInventory.FinishEditing()
                ' Stays True while rows are added and is reset in the Finally, which also runs on
                ' the early Exit Sub when the picker is cancelled.
                Me.blnLoadComponent = True
                Dim frmFind As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")
                frmFind.ShowList = True
                If frmFind.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' This picker returns a list in SelectedItems, so several parts can be added in
                ' one pass.
                Dim decDefaultQty As Decimal = 1
                For Each itemFound As frmInvPickerNew.SelectedItem In frmFind.SelectedItems
                    Dim blnAlreadyExists As Boolean = False
                    ' The manufactured item cannot be its own component; it is skipped with a
                    ' warning and the other selections are still processed.
                    If StrComp(Me.txtPartNumber.Text, itemFound.ItemCode, CompareMethod.Text) = 0 Then
                        MessageBox.Show(String.Format("Selecting the same Inventory Component as the Manufactured Item is not Allowed." & vbCrLf & vbCrLf & "{0}", itemFound.ItemCode), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        For intCount As Integer = 1 To Me.flxInventory.Rows.Count - 1 'see if Component already exists in grid
                            ' A part counts as a duplicate only under the same work centre, so one
                            ' part may appear once under each work centre. Both comparisons are
                            ' evaluated because And does not short-circuit.
                            If StrComp(CStr(Me.flxInventory(intCount, 1)), itemFound.ItemCode, CompareMethod.Text) = 0 And StrComp(CStr(Me.flxInventory(intCount, 6)), CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                                blnAlreadyExists = True
                                Exit For
                            End If
                        Next
                        If blnAlreadyExists = False Then 'not in grid, so add at end
                            Dim newRow As C1.Win.C1FlexGrid.Row
                            newRow = Me.flxInventory.Rows.Add()
                            newRow(1) = itemFound.ItemCode
                            newRow(2) = itemFound.ItemDescription
                            ' The location and the stock unit are looked up one item at a time,
                            ' each through its own helper call.
                            newRow(3) = FetchInvLocation(itemFound.ItemCode)
                            newRow(4) = FetchStockUnit(itemFound.ItemCode)
                            decDefaultQty = itemFound.Quantity
                            ' A picker quantity of zero or less becomes 1; for example, 0 gives 1
                            ' and 2.5 stays 2.5.
                            If decDefaultQty <= 0 Then decDefaultQty = 1
                            newRow(5) = decDefaultQty
                            newRow(6) = CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1))
                        End If
                    End If
                Next

                SetFocusOnGrids(Me.flxInventory, True)
            ElseIf Me.tcComponent.SelectedTab Is Me.tpgLabour Then
                'LABOUR
                Me.flxLabour.FinishEditing()
                Dim lstCurrAcctDept As New List(Of String)
                ' Only the selected work centre's code is passed here, whereas adding a work
                ' centre passes every code in the grid.
                lstCurrAcctDept.Add(CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)))

                Dim frmFind As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Labour, lstCurrAcctDept)
                If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                For intRow As Integer = 1 To frmFind.flxPicker.Rows.Count - 1
                    If CBool(frmFind.flxPicker(intRow, 0)) Then
                        Dim blnAlreadyExists As Boolean = False
                        For intCount As Integer = 1 To Me.flxLabour.Rows.Count - 1    'see if Account already exists in grid
                            ' Duplicates are matched on code and work centre column 9, as for
                            ' inventory.
                            If StrComp(CStr(Me.flxLabour(intCount, 1)), CStr(frmFind.flxPicker(intRow, 1)), CompareMethod.Text) = 0 And StrComp(CStr(Me.flxLabour(intCount, 9)), CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                                blnAlreadyExists = True
                                Exit For
                            End If
                        Next
                        If blnAlreadyExists = False Then 'not in band, so add at end
                            Dim newRow As C1.Win.C1FlexGrid.Row
                            newRow = Me.flxLabour.Rows.Add()
                            newRow(1) = CStr(frmFind.flxPicker(intRow, 1))
                            newRow(2) = CStr(frmFind.flxPicker(intRow, 2))
                            ' Quantity, hours and setup start at 1. Columns 4, 6 and 8 take picker
                            ' columns 3, 4 and 5 through CDec, which throws on a blank cell; the
                            ' outer Catch reports it.
                            newRow(3) = 1D 'default QTY
                            newRow(4) = CDec(frmFind.flxPicker(intRow, 3)) 'default Rate
                            newRow(5) = 1D 'default Hours
                            newRow(6) = CDec(frmFind.flxPicker(intRow, 4))
                            newRow(7) = 1D 'default Setup
                            newRow(8) = CDec(frmFind.flxPicker(intRow, 5))
                            newRow(9) = CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1))
                        End If
                    End If
                Next
                SetFocusOnGrids(Me.flxLabour, False)

            ElseIf Me.tcComponent.SelectedTab Is Me.tpgMachinery Then
                'MACHINERY
                Me.flxMachinery.FinishEditing()
                Dim lstCurrAcctDept As New List(Of String)
                lstCurrAcctDept.Add(CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)))

                Dim frmFind As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Machinery, lstCurrAcctDept)
                If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                For intRow As Integer = 1 To frmFind.flxPicker.Rows.Count - 1
                    If CBool(frmFind.flxPicker(intRow, 0)) Then
                        Dim blnAlreadyExists As Boolean = False
                        For intCount As Integer = 1 To Me.flxMachinery.Rows.Count - 1    'see if Account already exists in grid
                            ' Machinery uses the same column layout and the same duplicate rule as
                            ' labour.
                            If StrComp(CStr(Me.flxMachinery(intCount, 1)), CStr(frmFind.flxPicker(intRow, 1)), CompareMethod.Text) = 0 And StrComp(CStr(Me.flxMachinery(intCount, 9)), CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                                blnAlreadyExists = True
                                Exit For
                            End If
                        Next
                        If blnAlreadyExists = False Then 'not in band, so add at end
                            Dim newRow As C1.Win.C1FlexGrid.Row
                            newRow = Me.flxMachinery.Rows.Add()
                            newRow(1) = CStr(frmFind.flxPicker(intRow, 1))
                            newRow(2) = CStr(frmFind.flxPicker(intRow, 2))
                            newRow(3) = 1D 'default QTY
                            ' Picker columns 3, 4 and 5 fill columns 4, 6 and 8 here too, with 1
                            ' as the default for quantity, hours and setup.
                            newRow(4) = CDec(frmFind.flxPicker(intRow, 3)) 'default Rate
                            newRow(5) = 1D 'default Hours
                            newRow(6) = CDec(frmFind.flxPicker(intRow, 4))
                            newRow(7) = 1D 'default Setup
                            newRow(8) = CDec(frmFind.flxPicker(intRow, 5))
                            newRow(9) = CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1))
                        End If
                    End If
                Next
                SetFocusOnGrids(Me.flxMachinery, False)
            ElseIf Me.tcComponent.SelectedTab Is Me.tpgOverheads Then
                'OVERHEADS
                Me.flxOverheads.FinishEditing()
                ' The account picker returns one account, so at most one overhead row is added per
                ' click.
                Dim frmFind As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, True, "", "", PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
                If frmFind.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                Dim blnAlreadyExists As Boolean = False
                For intCount As Integer = 1 To Me.flxOverheads.Rows.Count - 1 'see if Account already exists in grid
                    ' Overheads keep the work centre code in column 5, and duplicates are checked
                    ' against it.
                    If StrComp(CStr(Me.flxOverheads(intCount, 1)), frmFind.strPickedAcctDeptString, CompareMethod.Text) = 0 And StrComp(CStr(Me.flxOverheads(intCount, 5)), CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1)), CompareMethod.Text) = 0 Then
                        blnAlreadyExists = True
                        Exit For
                    End If
                Next
                If blnAlreadyExists = False Then 'not in band, so add at end
                    Dim newRow As C1.Win.C1FlexGrid.Row
                    newRow = Me.flxOverheads.Rows.Add()
                    newRow(1) = frmFind.strPickedAcctDeptString
                    newRow(2) = frmFind.strPickedAccountDesc
                    newRow(3) = "" 'default Allocation type
                    newRow(4) = 0D 'default rate
                    newRow(5) = CStr(Me.flxWorkCentres(Me.flxWorkCentres.Row, 1))
                    ' Focus moves to the grid only when a row was actually added.
                    SetFocusOnGrids(Me.flxOverheads, False)
                End If
            End If

        Catch exc As Exception
            ErrorDialog.Show(exc, Me, False)
        Finally
            ' Resetting here covers success, cancellation and errors alike.
            Me.blnLoadComponent = False
        End Try
    End Sub
    Private Sub btnCompViewImages_Click(sender As Object, e As EventArgs) Handles btnCompViewImages.Click
        ' CStr of an empty cell gives Nothing, so the IsNullOrEmpty test skips blank part
        ' numbers.
        If Not String.IsNullOrEmpty(CStr(Me.flxInventory(Me.flxInventory.Row, 1))) Then ImageDisplay(CStr(Me.flxInventory(Me.flxInventory.Row, 1)))
    End Sub

    Private Sub flxInventory_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxInventory.BeforeEdit
        ' Edits to the description column are cancelled whenever the user's MFBlockDescriptions
        ' setting is False; other columns, and the True case, are not affected.
        If e.Col = 2 And PL_oCurrentUser.MFBlockDescriptions = False Then
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
End Namespace
