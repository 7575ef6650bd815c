' Keyboard, edit and cell-button handlers for the two item grids of the repacking form: the
' original-items grid and the repackaged-items grid. Key handlers record the last navigation key
' in _lastKeysOI or _lastKeysRI, and the row/column-change logic reads it to step past the bin
' column when PL_BinAllow is False. Cell buttons on the repackaged grid open pickers for part
' number, location, bin and serial numbers, and write the results back through
' FlxAfterEditRepackagedItems as if the user had typed them. A location change on a serialised row
' can also switch its serial records between assigned and unassigned, saving or restoring their
' previous values.
Imports System.Data.SqlClient
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Repackage Items"

    ''' <summary>
    ''' Fires only for a sideways move within the same row into column 5 while bins are not allowed.
    ''' With 20 columns it wraps to the first column of the next row. Otherwise it cancels the move
    ''' and jumps to column 4 or 6, so the user steps over column 5 in the direction they were
    ''' going.
    ''' </summary>
    Private Sub flxOriginalIItems_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxOriginalIItems.BeforeRowColChange
        'If new column is bin (5) and last key pressed was either tab (9), left (37) or right arrow (39)
        'and you are moving to a new cell then tab to next row
        If PL_BinAllow = False And e.NewRange.c1 = 5 And (_lastKeysOI = Keys.Tab Or _lastKeysOI = Keys.Right Or _lastKeysOI = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
            If flxOriginalIItems.Cols.Count - 1 = 19 Then
                ' Leaving the last row wraps to the first non-fixed row. For example, with 10 rows
                ' and 1 fixed row, moving on from row 9 goes to row 1.
                flxOriginalIItems.Row = IIf(flxOriginalIItems.Row = flxOriginalIItems.Rows.Count - 1, flxOriginalIItems.Rows.Fixed, flxOriginalIItems.Row + 1)
                flxOriginalIItems.Col = flxOriginalIItems.Cols.Fixed
            Else
                If _lastKeysOI = Keys.Left Then 'if the user presses the left arrow then move to col 4 (since 5 is BIN and BIN column is Hidden)
                    flxOriginalIItems.Col = 4
                Else
                    flxOriginalIItems.Col = 6
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each change of current cell reloads the warehouse details for the row now selected.
    ''' </summary>
    Private Sub flxOriginalIItems_RowColChange(sender As Object, e As EventArgs) Handles flxOriginalIItems.RowColChange
        GetWarehouseDetailsOI(flxOriginalIItems.Row)
    End Sub

    Private Sub flxRepackagedItems_KeyDown(sender As Object, e As KeyEventArgs) Handles flxRepackagedItems.KeyDown
        Try
            ' Enter in the part number column, outside the header row, commits the typed text and
            ' then opens the part picker as if the cell button had been clicked. The typed text
            ' then serves as the search term.
            If flxRepackagedItems.Selection.c1 = 1 And Not flxRepackagedItems.Selection.ContainsRow(0) Then 'Part Number
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxRepackagedItems.FinishEditing(True)

                    Dim args As New C1.Win.C1FlexGrid.RowColEventArgs(Me.flxRepackagedItems.Selection.r1, Me.flxRepackagedItems.Selection.c1)
                    flxRepackagedItems_CellButtonClick(Nothing, args)
                End If
            End If
            _lastKeysRI = e.KeyCode
            ' Shift+Tab is stored as Left, so it counts as a leftward move like the left arrow.
            If e.Modifiers = Keys.Shift And (e.KeyCode = Keys.Tab) Then
                _lastKeysRI = Keys.Left
            End If
        Catch
        End Try
    End Sub

    Private Sub flxRepackagedItems_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRepackagedItems.BeforeEdit
        If e.Row = 0 Then Exit Sub
        ' A row without a part number accepts edits only in the part number column. Bin edits are
        ' blocked separately while bins are not allowed.
        If CStr(flxRepackagedItems(e.Row, 1)) = "" And Not e.Col = 1 Then 'Part Number
            e.Cancel = True
        End If
        If e.Col = 5 AndAlso PL_BinAllow = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flxRepackagedItems_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRepackagedItems.CellButtonClick
        Try
            If e.Col = 1 Then 'Browse Part Number
                ' Text already in the cell becomes the picker's auto-search term. It is cleared
                ' straight after building the picker so a later open does not reuse it.
                If String.IsNullOrWhiteSpace(flxRepackagedItems(e.Row, 1)) = False Then 'AutoSEarch
                    strAutoSearch = flxRepackagedItems(e.Row, 1)
                End If

                Dim PickerForm As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                PickerForm.ShowList = True
                If PickerForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    PopulateResultsToRepackagedItemsGrid(e.Row, e.Col, PickerForm)
                End If
            ElseIf e.Col = 3 Then 'Browse Location
                ' Column 11 marks rows that carry serial numbers in the row's UserData. If any
                ' serial number has a LastDoc, the location is locked and no picker opens.
                If flxRepackagedItems(e.Row, 11) Then
                    Dim SerialNumbersRI As clSerialNumbers
                    SerialNumbersRI = flxRepackagedItems.Rows(e.Row).UserData
                    If Not SerialNumbersRI Is Nothing Then
                        For i As Integer = 1 To SerialNumbersRI.Count
                            If SerialNumbersRI(i - 1).LastDoc.Length > 0 Then
                                System.Windows.Forms.MessageBox.Show("Location Cannot Be Changed - One Or More Serial Numbers Have Been Returned To Stock.", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        Next
                    End If
                End If
                Dim PickerForm As New frmInvLocationPicker(flxRepackagedItems(e.Row, 1), True, 1, False)
                If PickerForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The first selected entry of the location list is written to column 3, and
                    ' the row's warehouse details are reloaded.
                    flxRepackagedItems(e.Row, 3) = PickerForm.lvwInventory.SelectedItems(0).Text
                    GetWarehouseDetailsRI(e.Row)
                    If flxRepackagedItems(e.Row, 11) Then 'Has Serial Numbers   
                        Dim SerialNumbersRI As clSerialNumbers
                        SerialNumbersRI = flxRepackagedItems.Rows(e.Row).UserData
                        If Not SerialNumbersRI Is Nothing Then
                            ' A non-empty OldLocation means an earlier switch to unassigned saved
                            ' the original values. Only picking that same location again (compared
                            ' case-insensitively) restores them; any other location leaves the
                            ' records untouched.
                            If SerialNumbersRI(0).OldLocation.Length > 0 Then
                                If StrComp(SerialNumbersRI(0).OldLocation, flxRepackagedItems(e.Row, 3), CompareMethod.Text) = 0 Then 'User has selected to revert to Assigned Items
                                    flxRepackagedItems(e.Row, 10) = "Assigned" 'Set combo to Assigned
                                    Dim decTotQty As Decimal = 0

                                    ' Each record gets back its saved serial, location, quantity,
                                    ' expiry and last document, and its Old fields are reset. The
                                    ' restored quantities are summed; three records of quantity 1
                                    ' make column 4 read 3.
                                    For i As Integer = 1 To SerialNumbersRI.Count
                                        SerialNumbersRI(i - 1).SerialNumber = SerialNumbersRI(i - 1).OldSerialNumber
                                        SerialNumbersRI(i - 1).Location = SerialNumbersRI(i - 1).OldLocation
                                        SerialNumbersRI(i - 1).Quantity = SerialNumbersRI(i - 1).OldQuantity
                                        SerialNumbersRI(i - 1).ExpiryDate = SerialNumbersRI(i - 1).OldExpiryDate
                                        SerialNumbersRI(i - 1).LastDoc = SerialNumbersRI(i - 1).OldLastDoc

                                        SerialNumbersRI(i - 1).OldSerialNumber = ""
                                        SerialNumbersRI(i - 1).OldLocation = ""
                                        SerialNumbersRI(i - 1).OldQuantity = 1
                                        SerialNumbersRI(i - 1).OldExpiryDate = Date.Now
                                        SerialNumbersRI(i - 1).OldLastDoc = ""
                                        decTotQty += SerialNumbersRI(i - 1).Quantity
                                    Next
                                    If Not decTotQty = CDec(flxRepackagedItems(e.Row, 4)) Then
                                        flxRepackagedItems(e.Row, 4) = decTotQty
                                    End If
                                End If

                            Else 'User Has Selected To Change To Unassigned Items
                                flxRepackagedItems(e.Row, 10) = "Unassigned" 'set combo to Unassigned
                                ' intType stays 1 if the lookup throws. A NULL serial type, or a
                                ' part with no matching row, gives 0.
                                Dim intType As Integer = 1
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    Dim sqlCmd As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                    sqlCmd.Parameters.AddWithValue("@SQPart", flxRepackagedItems(e.Row, 1))
                                    intType = CType(sqlCmd.ExecuteScalar(), Integer)
                                Catch ex As Exception
                                    ErrorDialog.Show(ex, Me, False)
                                Finally
                                    Try
                                        ' The connection is closed afterwards whether or not the
                                        ' query succeeded, and errors from closing are ignored.
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch
                                    End Try
                                End Try

                                ' The current values are saved into the Old fields so that a later
                                ' return to this location can restore them. Serial and location
                                ' are blanked. Quantity becomes 0 for serial type 1 and 1 for any
                                ' other type.
                                For i As Integer = 1 To SerialNumbersRI.Count
                                    SerialNumbersRI(i - 1).OldSerialNumber = SerialNumbersRI(i - 1).SerialNumber
                                    SerialNumbersRI(i - 1).OldLocation = SerialNumbersRI(i - 1).Location
                                    SerialNumbersRI(i - 1).OldQuantity = SerialNumbersRI(i - 1).Quantity
                                    SerialNumbersRI(i - 1).OldExpiryDate = SerialNumbersRI(i - 1).ExpiryDate
                                    SerialNumbersRI(i - 1).OldLastDoc = SerialNumbersRI(i - 1).LastDoc

                                    SerialNumbersRI(i - 1).SerialNumber = ""
                                    SerialNumbersRI(i - 1).Location = ""
                                    If intType = 1 Then
                                        SerialNumbersRI(i - 1).Quantity = 0
                                    Else
                                        SerialNumbersRI(i - 1).Quantity = 1
                                    End If
                                    SerialNumbersRI(i - 1).ExpiryDate = Date.Now
                                    SerialNumbersRI(i - 1).LastDoc = ""
                                Next
                                RefreshSerialNumbersRepackagedItems(e.Row)
                            End If

                        End If
                    End If
                    ' Runs the usual after-edit handling for the location column once the new
                    ' value and any serial changes are in place.
                    FlxAfterEditRepackagedItems(e.Col, e.Row, False, False, False)
                End If

            ElseIf e.Col = 5 Then 'Browse Bin
                OpenBinPicker(e.Row, GridType.RepackagingItem)
            ElseIf e.Col = 10 Then 'Select Serial Numbers
                ' Choosing serial numbers needs both a part number and a non-zero quantity on the
                ' row.
                If Len(CStr(flxRepackagedItems(e.Row, 1))) = 0 Then Exit Sub
                If CDec(flxRepackagedItems(e.Row, 4)) = 0 Then Exit Sub
                RefreshSerialNumbersRepackagedItems(e.Row)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each item chosen in the picker into consecutive rows starting at Row, running the
    ''' after-edit handling for the part number column as though it were typed. When column 14 of a
    ''' row is false, the picker quantity is also written to column 4, and after-edit runs for that
    ''' column with two flags: quantity exactly 1, and only one item chosen.
    ''' </summary>
    Private Sub PopulateResultsToRepackagedItemsGrid(Row As Integer, Col As Integer, Form As frmInvPickerNew)
        strAutoSearch = ""
        flxRepackagedItems.FinishEditing(True)
        Dim intNewRow As Integer = 0
        Dim decRO As Decimal = 1S
        Dim blOnlyOne As Boolean = False
        Dim blOnlyOneRow As Boolean = False

        For Each Item In Form.SelectedItems
            flxRepackagedItems.Select(Row + intNewRow, Col, True)
            flxRepackagedItems(Row + intNewRow, Col) = Item.ItemCode
            FlxAfterEditRepackagedItems(Col, Row + intNewRow, False, False, False)

            If Not CBool(flxRepackagedItems(Row + intNewRow, 14)) Then
                decRO = CDec(Item.Quantity)
                ' A quantity of 0 from the picker is treated as 1. For example, two items with
                ' quantities 0 and 5 placed from row 3 give row 3 quantity 1 with blOnlyOne True,
                ' and row 4 quantity 5 with blOnlyOne False.
                If decRO = 0 Then
                    decRO = 1S
                End If
                If decRO = 1S Then
                    blOnlyOne = True
                Else
                    blOnlyOne = False
                End If
                flxRepackagedItems(Row + intNewRow, 4) = decRO
                ' blOnlyOneRow is True only when the picker returned a single item, so with
                ' several items every row gets False.
                If Form.SelectedItems.Count = 1 Then
                    blOnlyOneRow = True
                End If
                FlxAfterEditRepackagedItems(4, Row + intNewRow, blOnlyOne, False, blOnlyOneRow)
            End If
            intNewRow = intNewRow + 1
        Next
    End Sub

#End Region
End Class
End Namespace
