' Drives the component and labour grids of the post-WIP manufacturing form. Cell buttons in the
' component grid open pickers for location, bins and serial numbers, and the toolbar buttons add
' and remove component rows. Keyboard moves skip the bin column when bins are not allowed. Labour
' columns can be auto-filled from the difference of two other columns. Text compare mode makes the
' item-code matching below case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Collections.Generic
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports Palladium.Entities

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Class Level Variables"

#End Region

#Region "Event Procedure"

    Private Sub flxInventory_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.CellButtonClick
        Try
            ' Column 4 holds the location and column 2 the item code. Without an item code there
            ' is nothing to pick a location for.
            If e.Col = 4 Then
                If Len(CStr(flxInventory(e.Row, 2))) = 0 Then
                    Exit Sub
                End If
                Using vObjInvPicker As New frmInvLocationPicker(flxInventory(e.Row, 2), True, 1, False)
                If vObjInvPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The old location is kept in column 20 before column 4 is overwritten. Bin
                    ' items are then reloaded for the new location, and availability is checked
                    ' again.
                    flxInventory(e.Row, 20) = flxInventory(e.Row, 4)
                    flxInventory(e.Row, 4) = vObjInvPicker.lvwInventory.SelectedItems.Item(0).Text
                    getAllBinItems(flxInventory(e.Row, 2), flxInventory(e.Row, 4), e.Row, txtDocNumber.Text)
                    CheckQuantityAvailable(e.Row)
                End If
                End Using
            End If

            If e.Col = 14 Then
                ' The mode value 1 is passed through as it stands.
                RefreshSerialNumbers(e.Row, 1)
            End If

            If e.Col = 13 Then
                OpenBinPicker(e.Row)
            End If

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        End Try
    End Sub

    Private Sub flxInventory_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxInventory.RowColChange
        ' Button states are left alone while components are being loaded.
        If blnLoadComponent = False Then
            ' Row 0 is the fixed header, so a count of one means the grid has no data rows.
            If flxInventory.Rows.Count - 1 = 0 Then
                btnViewImages.Enabled = False
                btnInvDelete.Enabled = False
                Exit Sub
            End If

            btnViewImages.Enabled = ImageButtonEnabled(flxInventory(flxInventory.Row, 2))
            Try
                ' A row with a positive value in column 0 is locked against deletion. If that cell
                ' cannot be converted to an integer, the Catch leaves delete enabled.
                If CInt(flxInventory(flxInventory.Row, 0)) > 0 Then
                    btnInvDelete.Enabled = False
                Else
                    btnInvDelete.Enabled = True
                End If
            Catch
                btnInvDelete.Enabled = True
            End Try

        End If
    End Sub

    Private Sub btnInvAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvAdd.Click
        Try
            flxInventory.FinishEditing()
            Using vObjInvPickerNew As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")
            vObjInvPickerNew.ShowList = True
            If vObjInvPickerNew.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' Items whose code already appears in column 2 of any data row are skipped, so each
            ' code appears at most once.
            For Each pvtItem In vObjInvPickerNew.SelectedItems
                Dim vBlnItemFound As Boolean

                vBlnItemFound = False
                For intCounter = 1 To flxInventory.Rows.Count - 1
                    If StrComp(flxInventory(intCounter, 2), pvtItem.ItemCode) = 0 Then
                        vBlnItemFound = True
                        Exit For
                    End If
                Next
                If vBlnItemFound = False Then

                    Dim r As Row = flxInventory.Rows.Add
                    ' Each new row gets the next value of the form-wide counter in column 17.
                    intRowId += 1
                    r(17) = intRowId
                    r(1) = ""
                    r(2) = pvtItem.ItemCode
                    ' FlxAfterEdit runs as though the code had been typed. Column 20 is then
                    ' copied from whatever column 4 holds afterwards, matching how the location
                    ' handler keeps the prior location.
                    FlxAfterEdit(2, flxInventory.Rows.Count - 1, False)
                    r(3) = pvtItem.ItemDescription
                    r(20) = r(4)
                    r(5) = FetchStockUnit(pvtItem.ItemCode)
                    ' The quantity and amount columns start at zero so that later arithmetic and
                    ' CDec calls have numbers to work with.
                    r(6) = 0D
                    r(7) = 0D
                    r(8) = 0D
                    r(9) = 0D
                    r(10) = 0D
                    r(11) = 0D
                    r(12) = 0D
                    r(19) = 0D
                    CheckQuantityAvailable(flxInventory.Rows.Count - 1)
                End If
            Next
            End Using
            SetFocusOnGrids(flxInventory, True)

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        End Try
    End Sub

    Private Sub btnInvDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvDelete.Click
        Try
            flxInventory.FinishEditing()

            ' Uses the same lock as the row-change handler. Here a value that cannot be converted
            ' throws and is reported by the error dialog.
            If CInt(flxInventory(flxInventory.Row, 0)) > 0 Then Return

            If MessageBox.Show("Are you sure you want to remove this Component Item (" & CStr(flxInventory(flxInventory.Row, 2)) & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' Bin quantities are cleared while the row index still points at this row. Once the
            ' row is removed, the index would refer to the next row.
            ClearBinQty(flxInventory.Row, True)

            flxInventory.Rows.Remove(flxInventory.Row)
            SetFocusOnGrids(flxInventory, True)

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        End Try
    End Sub

    Private Sub flxInventory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxInventory.KeyDown
        ' The last key is stored for BeforeRowColChange, which runs after this handler. Shift+Tab
        ' is recorded as Left, so a backward tab counts as a leftward move.
        _lastKeys = e.KeyCode
        If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
            _lastKeys = Keys.Left
        End If
    End Sub

    Private Sub flxInventory_BeforeRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxInventory.BeforeRowColChange
        If mSystemVariables.PL_BinAllow = False Then

            ' Applies only to horizontal keyboard moves within the same row that would land on
            ' column 13, the bin column.
            If (e.NewRange.c1 = 13) AndAlso (_lastKeys = Keys.Tab Or _lastKeys = Keys.Right Or _lastKeys = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then

                If 13 = flxInventory.Cols.Count - 1 Then ' Last Column Left to Right then Moved to the First Column of Next Row.
                    ' Wraps to the first scrollable column of the next row. From the last row it
                    ' wraps back to the first data row.
                    flxInventory.Row = IIf(flxInventory.Row = flxInventory.Rows.Count - 1, flxInventory.Rows.Fixed, flxInventory.Row + 1)
                    flxInventory.Col = flxInventory.Cols.Fixed
                    Exit Sub
                Else
                    If _lastKeys = Keys.Left Then
                        ' Hops over column 13 in the direction of travel. The original move is
                        ' then cancelled so the grid stays on the new column.
                        flxInventory.Col = 12
                    Else
                        flxInventory.Col = 14
                    End If
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each labour row is filled only where its override column (19, 20 or 21) is zero. Each target
    ''' gets max(0, first − second). For example, 8 in column 4 and 3 in column 10 put 5 in column
    ''' 13, while 3 and 8 put 0.
    ''' </summary>
    Private Sub btnAutoFillLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFillLab.Click
        flxLabour.FinishEditing()
        For intCounter = 1 To flxLabour.Rows.Count - 1
            If CDec(flxLabour(intCounter, 19)) = 0 Then
                Try
                    If CDec(flxLabour(intCounter, 4) - flxLabour(intCounter, 10)) < 0 Then
                        flxLabour(intCounter, 13) = 0D
                    Else
                        flxLabour(intCounter, 13) = CDec(flxLabour(intCounter, 4) - flxLabour(intCounter, 10))
                    End If
                    Dim e1 As New C1.Win.C1FlexGrid.RowColEventArgs(intCounter, 13)
                    ' The edit handler is invoked as if the user had typed the value, so that
                    ' cells derived from column 13 are recalculated.
                    flxLabour_AfterEdit(Nothing, e1)
                Catch
                    ' A value that cannot be converted in either source column falls back to zero
                    ' instead of stopping the loop.
                    flxLabour(intCounter, 13) = 0D
                End Try
            End If

            If CDec(flxLabour(intCounter, 20)) = 0 Then
                Try
                    ' Column 14 takes column 6 less column 11, floored at zero.
                    If CDec(flxLabour(intCounter, 6) - flxLabour(intCounter, 11)) < 0 Then
                        flxLabour(intCounter, 14) = 0D
                    Else
                        flxLabour(intCounter, 14) = CDec(flxLabour(intCounter, 6) - flxLabour(intCounter, 11))
                    End If
                    Dim e1 As New C1.Win.C1FlexGrid.RowColEventArgs(intCounter, 14)
                    flxLabour_AfterEdit(Nothing, e1)
                Catch
                    flxLabour(intCounter, 14) = 0D
                End Try
            End If

            If CDec(flxLabour(intCounter, 21)) = 0 Then
                Try
                    ' Column 15 takes column 8 less column 12, floored at zero.
                    If CDec(flxLabour(intCounter, 8) - flxLabour(intCounter, 12)) < 0 Then
                        flxLabour(intCounter, 15) = 0D
                    Else
                        flxLabour(intCounter, 15) = CDec(flxLabour(intCounter, 8) - flxLabour(intCounter, 12))
                    End If
                    Dim e1 As New C1.Win.C1FlexGrid.RowColEventArgs(intCounter, 15)
                    flxLabour_AfterEdit(Nothing, e1)
                Catch
                    flxLabour(intCounter, 15) = 0D
                End Try
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
