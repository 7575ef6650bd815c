' Keeps an inventory adjustment grid's rows, per-row bin entries and unit costs in step with what
' the user does. Column 1 of the grid holds the item code and controls which other cells can be
' edited. Column 4 holds the quantity, column 7 the cost, and column 19 the row number that bin
' entries match through intRowId. Picking an item from the column 1 button, or pressing Enter in
' that column, opens an item picker; its selections go through PopulateResultsToGrid into
' FlxAfterEdit. Changing location either reprices the rows from the database or clears the form
' and reloads each row's bin items.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Realigns intRowId in both bin lists, and column 19, with grid positions after a row is
    ''' inserted or removed at the given row, and drops the entries of blank rows. Exceptions go to
    ''' the error dialog and are not rethrown.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, ByVal isRowAdding As Boolean)
        Try
            ' On delete, the removed row's own entries are discarded first so they cannot be
            ' shifted onto the row that moves up into their place.
            If isRowAdding = False Then
                ' remove from list InvBinExt 
                listInvBinExt.RemoveAll(Function(x) x.intRowId = row)
                ' remove from list InvBinExtRowID 
                listInvBinExtRowID.RemoveAll(Function(x) x.intRowId = row)

                ' The walk runs top-down so each entry moves up at most once. For example,
                ' deleting row 3 moves row 4's entries to 3, then row 5's to 4; entries just moved
                ' to 3 no longer match r+1.
                For rowIntBinExt = 1 To Me.flxAdjustment.Rows.Count - 1
                    ' A row counts as occupied when its column 1 item code has text. Blank rows
                    ' are still renumbered but lose any bin entries.
                    If String.IsNullOrWhiteSpace(CStr(Me.flxAdjustment(rowIntBinExt, 1))) = False Then
                        If listInvBinExt IsNot Nothing Then
                            For Each i As InvBinExt In listInvBinExt.Where(Function(x) x.intRowId > row And x.intRowId = rowIntBinExt + 1)
                                i.intRowId = rowIntBinExt
                            Next
                        End If

                        If listInvBinExtRowID IsNot Nothing Then
                            For Each i As InvBinExt In listInvBinExtRowID.Where(Function(x) x.intRowId > row And x.intRowId = rowIntBinExt + 1)
                                i.intRowId = rowIntBinExt
                            Next
                        End If
                        ' Column 19 stores the row's own index, which is the key that bin entries
                        ' are matched against.
                        Me.flxAdjustment(rowIntBinExt, 19) = rowIntBinExt
                    Else
                        Me.flxAdjustment(rowIntBinExt, 19) = rowIntBinExt
                        listInvBinExt.RemoveAll(Function(x) x.intRowId = rowIntBinExt)
                        listInvBinExtRowID.RemoveAll(Function(x) x.intRowId = rowIntBinExt)
                    End If
                Next rowIntBinExt
            Else
                ' Walks from the bottom up when a row has been added, moving the bin entries of
                ' every row from the inserted one on down by one row.
                For rowIntBinExt = Me.flxAdjustment.Rows.Count - 1 To 1 Step -1
                    If String.IsNullOrWhiteSpace(CStr(Me.flxAdjustment(rowIntBinExt, 1))) = False Then
                        If listInvBinExt IsNot Nothing Then
                            ' The >= row test leaves entries above the insertion point alone. For
                            ' example, inserting at row 2 in a 4-row grid moves row 3's entries to
                            ' 4, then row 2's to 3, while row 1 is untouched.
                            For Each i As InvBinExt In listInvBinExt.Where(Function(x) x.intRowId >= row And x.intRowId = rowIntBinExt - 1)
                                i.intRowId = rowIntBinExt
                            Next
                        End If

                        If listInvBinExtRowID IsNot Nothing Then
                            For Each i As InvBinExt In listInvBinExtRowID.Where(Function(x) x.intRowId >= row And x.intRowId = rowIntBinExt - 1)
                                i.intRowId = rowIntBinExt
                            Next
                        End If
                        Me.flxAdjustment(rowIntBinExt, 19) = rowIntBinExt
                    Else
                        Me.flxAdjustment(rowIntBinExt, 19) = rowIntBinExt
                        listInvBinExt.RemoveAll(Function(x) x.intRowId = rowIntBinExt)
                        listInvBinExtRowID.RemoveAll(Function(x) x.intRowId = rowIntBinExt)
                    End If
                Next rowIntBinExt
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Records whether the shared connection cn was already open, so the Finally block can put it
    ''' back in that state.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        Dim blnIsOpen As Boolean = False
        Try
            If cn.State = ConnectionState.Open Then
                blnIsOpen = True
            End If

            ' Keeps the description combo on the same index as the code combo.
            cboLocationDesc.SelectedIndex = cboLocation.SelectedIndex

            ' intComboLocationIndex holds the last accepted location, so reselecting it does
            ' nothing.
            If cboLocation.SelectedIndex <> intComboLocationIndex Then
                'if it's a revaluation or CL Adjustment, don't clear fields
                If (AdjustmentType = mEnums.PL_AdjustmentDocType.adjs And blnAdjustment = True) Or (AdjustmentType = mEnums.PL_AdjustmentDocType.Revaluation And blnAdjustment = True) Then
                    ' The new location is accepted at once because these document types keep their
                    ' rows and are only repriced.
                    intComboLocationIndex = cboLocation.SelectedIndex
                    Try
                        If cn.State = ConnectionState.Open Then
                        Else
                            cn.Open()
                        End If

                        ' Reprices every row that has an item code against the newly chosen
                        ' location.
                        For i = 1 To flxAdjustment.Rows.Count - 1
                            If Len(CStr(flxAdjustment(i, 1))) > 0 Then
                                Dim SQLstring As String
                                SQLstring = "SELECT tblInvExt.decValue, tblInvExt.decOnHand, tblInv.decLastPPUnit, tblInv.decBuyToStock " & _
                                    "FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber" & _
                                    " WHERE tblInvExt.strPartNumber = @SQPart AND tblInvExt.strLocName = @SQLoc"
                                Dim cm As SqlClient.SqlCommand = New SqlClient.SqlCommand(SQLstring, cn)
                                cm.Parameters.AddWithValue("@SQPart", Me.flxAdjustment(i, 1)).SqlDbType = SqlDbType.NVarChar
                                cm.Parameters.AddWithValue("@SQLoc", Me.cboLocation.Text).SqlDbType = SqlDbType.NVarChar

                                ' An item with no stock record at the new location keeps its
                                ' current cost; a null on-hand counts as nothing on hand.
                                Using dr As SqlClient.SqlDataReader = cm.ExecuteReader(CommandBehavior.SingleRow)
                                    If dr.Read() Then
                                        ' Unit cost is value divided by on-hand, or last purchase
                                        ' price divided by buy-to-stock when nothing is on hand,
                                        ' rounded to 4 places. For example, 150 / 40 gives 3.75,
                                        ' and with 0 on hand, 12 / 5 gives 2.4.
                                        Dim ext As Decimal = If(IsDBNull(dr(1)), 0D, CDec(dr(1)))
                                        If ext = 0 Then
                                            Me.flxAdjustment(i, 7) = Math.Round(CDec(dr(2)) / CDec(dr(3)), 4)
                                        Else
                                            Me.flxAdjustment(i, 7) = Math.Round(CDec(dr(0)) / ext, 4)
                                        End If
                                    End If
                                    dr.Close()
                                End Using
                                ' Column 13 receives a copy of the cost now in column 7.
                                Me.flxAdjustment(i, 13) = CDec(Me.flxAdjustment(i, 7))
                            End If
                        Next
                    Catch ex As Exception
                        ' Any failure while repricing, such as a zero divisor, reaches the outer
                        ' handler, which shows the error and clears the form.
                        Throw ex
                    Finally
                        ' Closes the connection opened for repricing; the outer Finally then
                        ' restores the state it had before the handler ran.
                        Try
                            If Not cn.State = ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                Else
                    ' If ClearForm returns False, the previous location is restored. Setting the
                    ' index re-raises this event, but it now equals intComboLocationIndex, so
                    ' nothing further happens.
                    If ClearForm(False, False, False) = False Then
                        Me.cboLocation.SelectedIndex = intComboLocationIndex
                    Else
                        intComboLocationIndex = cboLocation.SelectedIndex
                    End If
                    ' get All bin items where you Change the location does not bin picker form open
                    For i = 1 To flxAdjustment.Rows.Count - 1
                        If String.IsNullOrWhiteSpace(CStr(Me.flxAdjustment(i, 1))) = False Then
                            ' Loads bin items for each row with an item code at the new location,
                            ' keyed by the row index i.
                            getAllBinItems(CStr(Me.flxAdjustment(i, 1)), cboLocation.Text, i, "")
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After any error the form is cleared with ClearForm(True, False, False).
            ClearForm(True, False, False)
        Finally
            'if connection was open before, reopen it
            Try
                ' Reopens or recloses cn to match the state recorded on entry; failures here are
                ' ignored.
                If blnIsOpen = True Then
                    If cn.State = ConnectionState.Closed Then cn.Open()
                Else
                    'connection was closed before, re-close it
                    If Not cn.State = ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub flxAdjustment_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxAdjustment.KeyDown
        ' Errors are swallowed, so a keystroke never brings up the error dialog.
        Try
            'check if Enter key was pressed
            If flxAdjustment.Selection.c1 = 1 And Not (flxAdjustment.Selection.ContainsRow(0)) Then
                If e.KeyCode = 13 Then
                    e.SuppressKeyPress = True
                    ' Commits the cell edit first, so the button handler reads the typed text as
                    ' the picker's search string.
                    flxAdjustment.FinishEditing(True)
                    Dim d As New C1.Win.C1FlexGrid.RowColEventArgs(flxAdjustment.Selection.r1, flxAdjustment.Selection.c1)
                    flxAdjustment_CellButtonClick(Nothing, d)
                End If
            End If

            'set the _lastKey variable
            _lastKeys = e.KeyCode

            'Pressing Shift-Tab is pretty much the same as pressing Left Arrow.
            If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
                ' Shift-Tab is recorded as Left, so code reading _lastKeys treats it as a leftward
                ' move.
                _lastKeys = Keys.Left
            End If
        Catch
        End Try
    End Sub

    Private Sub flxAdjustment_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.BeforeEdit
        If e.Row <> 0 Then
            ' Until a location is chosen, no data cell can be edited.
            If Me.cboLocation.SelectedIndex < 0 Then
                e.Cancel = True
                Exit Sub
            End If
            ' A row without an item code allows editing only its column 1.
            If Len(CStr(Me.flxAdjustment(e.Row, 1))) = 0 And Not e.Col = 1 Then
                e.Cancel = True
            End If
            If e.Col = 6 Then
                ' The bin column 6 is editable only when mSystemVariables.PL_BinAllow is set.
                If mSystemVariables.PL_BinAllow = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub flxAdjustment_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.AfterEdit
        FlxAfterEdit(e.Col, e.Row, False, False, False)
        ' Overwrites whatever key KeyDown recorded with Tab once an edit has been applied.
        _lastKeys = Keys.Tab
    End Sub

    Private Sub flxAdjustment_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.CellButtonClick
        Try
            If e.Col = 1 Then

                ' Existing text in the item cell becomes the picker's search string.
                If String.IsNullOrWhiteSpace(CStr(flxAdjustment(e.Row, 1))) = False Then
                    strAutoSearch = CStr(flxAdjustment(e.Row, 1))
                End If

                Dim form As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, cboLocationDesc.Text, False, "")
                ' For Consumption and adjs, the first picker is disposed and replaced by one given
                ' True and an "ID - Name" employee label. That label is empty when no employee
                ' number is entered.
                If AdjustmentType = mEnums.PL_AdjustmentDocType.Consumption Or AdjustmentType = mEnums.PL_AdjustmentDocType.adjs Then
                    Dim mEmp As String = ""
                    If Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                        Dim ID As String = txtEmpNumber.Text
                        Dim Name As String = txtEmpName.Text
                        mEmp = ID & " - " & Name
                    End If
                    form.Dispose()
                    form = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, cboLocationDesc.Text, True, mEmp)
                End If

                ' strAutoSearch is cleared before the dialog opens, so the next search does not
                ' reuse the old text.
                strAutoSearch = ""
                form.ShowList = True
                ' The picker is locked to the form's location.
                form.cboLocation.Enabled = False

                Try
                    ' A cancelled picker returns early; the Finally block still disposes it.
                    If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                    PopulateResultsToGrid(e.Row, e.Col, form)
                Finally
                    form.Dispose()
                End Try

                flxAdjustment_RowColChange(sender, Nothing)

            ElseIf e.Col = 14 Then
                ' Serial numbers are refreshed only for rows with an item code and a non-zero
                ' quantity in column 4.
                If Len(CStr(flxAdjustment(e.Row, 1))) = 0 Then Exit Sub
                If CDec(flxAdjustment(e.Row, 4)) = 0 Then Exit Sub
                RefreshSerialNumbers(e.Row, 1)

            ElseIf e.Col = 6 Then
                OpenBinPicker(e.Row)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the grid from the picker's selections, running FlxAfterEdit on each item code and
    ''' quantity as if the user had typed them.
    ''' </summary>
    Private Sub PopulateResultsToGrid(Row As Integer, ByVal Col As Integer, Form As frmInvPickerNew)
        strAutoSearch = ""
        Me.flxAdjustment.FinishEditing(True)
        Dim qty As Decimal = 1
        Dim changeToNegtive As Boolean = False
        Dim itemCount As Integer = Form.SelectedItems.Count
        For Each item In Form.SelectedItems
            Me.flxAdjustment(Row, Col) = item.ItemCode
            Me.FlxAfterEdit(Col, Row, False, False, False)
            ' Revaluation uses quantity 0. Other types use the picker's quantity, with 0 turned
            ' into 1.
            If optRevaluation.Checked Then
                qty = 0
            Else
                qty = item.Quantity
                If qty = 0 Then qty = 1
            End If

            ' Compares the absolute quantity with 1, so -1 also qualifies. In that case column 17
            ' being true zeroes the quantity, and True is passed as FlxAfterEdit's third argument.
            If IIf(qty < 0, qty * (-1), qty) = 1 Then
                If CBool(Me.flxAdjustment(Row, 17)) Then
                    qty = 0
                End If
                changeToNegtive = True
            Else
                changeToNegtive = False
            End If
            Me.flxAdjustment(Row, 4) = qty
            ' The same quantity is written to both column 4 and column 18.
            Me.flxAdjustment(Row, 18) = qty
            Me.FlxAfterEdit(4, Row, changeToNegtive, False, False)
            ' With more than one selection, each item after the first goes into the grid's last
            ' row.
            If itemCount > 1 Then
                Row = Me.flxAdjustment.Rows.Count - 1
            End If
        Next
    End Sub
End Class
End Namespace
