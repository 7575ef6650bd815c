' Maintains an inventory count grid for one location. The location, bin, category and checkbox
' filters each call RefreshForm, which rebuilds flxAdjustment from SQL over the shared connection
' cn, then recomputes the variance total and runs ValidateGridAddNewIfNeeded. Two radio options
' swap the meaning of columns 6 and 7 between a counted Actual quantity and a Variance, and turn
' the import and export buttons on or off. Cell buttons open the item picker in column 1, the bin
' picker in column 3 and serial numbers in column 8. Hidden columns carry per-row flags: 15 for
' item dimension, 16 for the bin id and 17 for the add-new dummy row.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

#Region "CuseteVariables"
#End Region

#Region "Form"
    Private Sub cmdFind1_Click(sender As Object, e As EventArgs) Handles cmdFind1.Click
        ' Opens the account picker for expense accounts. Both text boxes are filled only when the
        ' picker returns OK, so cancelling leaves the current account unchanged.
        Dim ThisAcctPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", Nothing, #12:00:00 AM#, False, "", Nothing, False)
        If ThisAcctPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtAcct1.Text = ThisAcctPicker.strPickedAcctDeptString
            Me.txtDesc1.Text = ThisAcctPicker.strPickedAccountDesc
        End If
    End Sub
#End Region
#Region "Load"
    ''' <summary>
    ''' Toggling inactive items changes the SQL filter, so the grid is reloaded from the database.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub
    Private Sub cboLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLocation.SelectedIndexChanged
        Dim sqlCmd As SqlCommand

        ' The bin list is rebuilt for each location. Index 0 is the "All" placeholder, and
        ' RefreshForm treats it as no bin filter because it only filters when SelectedIndex > 0.
        cboBin.Items.Clear()
        ' The connection is left open after this read. RefreshForm, called at the end, closes it
        ' in its Finally block.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        cboBin.Items.Add("<< All - No Filter >>")
        ' For each bin at the location, the query returns the bin code, the number of security
        ' rows for that bin, and the current user's own security row name, which is an empty
        ' string when the user has none.
        sqlCmd = New SqlCommand("SELECT tblInvLocBin.strBinCode " & _
        ",ISNULL((SELECT COUNT(tblInvLocBinSec.strBinCode) FROM tblInvLocBinSec WHERE tblInvLocBinSec.strBinCode = tblInvLocBin.strBinCode AND tblInvLocBinSec.strLocName = tblInvLocBin.strLocName), 0) " & _
        ",ISNULL(tblInvLocBinSec.strUserName, '') " & _
        "FROM tblInvLocBin " & _
        "LEFT JOIN tblInvLocBinSec ON tblInvLocBin.strBinCode = tblInvLocBinSec.strBinCode AND tblInvLocBinSec.strLocName = tblInvLocBin.strLocName AND tblInvLocBinSec.strUserName = @SQUserName " & _
        "WHERE tblInvLocBin.strLocName = @SQstrLocName ORDER BY tblInvLocBin.strBinCode", cn)
        sqlCmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
        sqlCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
        Using dr = sqlCmd.ExecuteReader
            Do While dr.Read
                ' A bin is listed if it has no security rows at all, or if the current user has
                ' one. For example, a bin with 2 security rows and none for this user gives
                ' dr(1)=2 and dr(2)="", so the bin is hidden.
                If (CInt(dr(1)) = 0) Or (CInt(dr(1)) > 0 And CStr(dr(2)) <> "") Then
                    cboBin.Items.Add(CStr(dr(0)))
                End If
            Loop
            dr.Close()
        End Using
        ' Selecting the placeholder changes the index from -1 after the Clear, which raises
        ' cboBin_SelectedIndexChanged. That means the grid reloads there as well as on the next
        ' line.
        cboBin.SelectedIndex = 0
        RefreshForm()
    End Sub
    Private Sub cboBin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBin.SelectedIndexChanged
        RefreshForm()
    End Sub
    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        RefreshForm()
    End Sub
    Private Sub optActual_CheckedChanged(sender As Object, e As EventArgs) Handles optActual.CheckedChanged
        ' RefreshForm runs before the headers are swapped, so quantities already entered are
        ' discarded. In Actual mode, column 6 holds the counted quantity and column 7 holds the
        ' variance.
        If optActual.Checked Then
            RefreshForm()
            Me.flxAdjustment(0, 6) = "Actual"
            Me.flxAdjustment(0, 7) = "Variance +/-"
            btnExport.Enabled = True
            btnImport.Enabled = True
            btnPromtekImport.Enabled = True
            gbxItemsNotImport.Enabled = True
            CalcTotalVarianceValue()
        End If
    End Sub
    Private Sub optVariance_CheckedChanged(sender As Object, e As EventArgs) Handles optVariance.CheckedChanged
        ' In Variance mode, column 6 holds the +/- entry. Imports and export are disabled, and the
        ' items-not-imported choice is forced to the set-to-zero option and locked.
        If optVariance.Checked Then
            RefreshForm()
            Me.flxAdjustment(0, 6) = "Variance +/-"
            Me.flxAdjustment(0, 7) = "Actual"
            btnExport.Enabled = False
            btnImport.Enabled = False
            btnPromtekImport.Enabled = False
            optSetQtyZero.Checked = True
            gbxItemsNotImport.Enabled = False
            CalcTotalVarianceValue()
        End If
    End Sub
    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optSetQtyZero.CheckedChanged, optLeaveOnHandQty.CheckedChanged
        ' Skipped while the form loads so totals are not computed against a grid that is not ready
        ' yet.
        If blnFormLoading = False Then
            CalcTotalVarianceValue()
        End If
    End Sub
#End Region
#Region "Grid"
    Private Sub flxAdjustment_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.AfterEdit
        FlxAfterEdit(e.Col, e.Row, False)
    End Sub

    Private Sub flxAdjustment_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.BeforeEdit
        ' The header row is never edited. Column 6 is locked for dimension items (column 15 true).
        ' The bin column 3 can be edited only on the add-new dummy row, because rows loaded by
        ' RefreshForm set column 17 to False.
        If e.Row = 0 Then Exit Sub
        If e.Col = 6 And CBool(Me.flxAdjustment(e.Row, 15)) = True Then
            e.Cancel = True
        ElseIf e.Col = 1 And CBool(Me.flxAdjustment(e.Row, 17)) = False Then
        ElseIf e.Col = 3 And CBool(Me.flxAdjustment(e.Row, 17)) = False Then
            e.Cancel = True
        End If

        If e.Col = 3 Then
            If CBool(Me.flxAdjustment(e.Row, 17)) = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves rows whose sorted column is empty to the bottom after every sort.
    ''' </summary>
    Private Sub flxAdjustment_AfterSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles flxAdjustment.AfterSort
        Dim r As Row
        Dim aList As New List(Of String)
        ' Walks bottom-up so removing a row does not shift the indexes still to be visited. Clip
        ' captures the whole row as tab-separated text.
        For rowIndex As Integer = Me.flxAdjustment.Rows.Count - 1 To 1 Step -1
            If Me.flxAdjustment(rowIndex, e.Col) Is Nothing OrElse Me.flxAdjustment(rowIndex, e.Col).ToString() = "" Then
                r = Me.flxAdjustment.Rows(rowIndex)
                aList.Add(Me.flxAdjustment.GetCellRange(rowIndex, 0, rowIndex, Me.flxAdjustment.Cols.Count - 1).Clip())
                Me.flxAdjustment.Rows.Remove(r)
            End If
        Next
        If aList.Count > 0 Then
            ' The list was filled bottom-up, so it is replayed from its end to keep the original
            ' order. For example, empty rows 3 and 7 give the list [7, 3], and row 3 is re-added
            ' before row 7.
            For rowIndex As Integer = aList.Count - 1 To 0 Step -1
                Dim ThisRow() As String = Regex.Split(aList(rowIndex), vbTab)
                Me.flxAdjustment.AddItem(ThisRow)
            Next
            aList.Clear()
        End If
    End Sub

    Private Sub flxAdjustment_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.CellButtonClick
        Try

            ' Column 8 opens serial numbers. It exits when there is no item code, or when there is
            ' no adjustment and the item is not a dimension item.
            If e.Col = 8 Then
                ''Release serial Number
                If Len(CStr(Me.flxAdjustment(e.Row, 1))) = 0 Then Exit Sub 'No Item Number
                'No Onhand / No Adjustments to be made
                If optActual.Checked = True And CDec(Me.flxAdjustment(e.Row, 6)) = 0 And CBool(Me.flxAdjustment(e.Row, 15)) = False Or optVariance.Checked = True And CDec(Me.flxAdjustment(e.Row, 7)) = 0 And CBool(Me.flxAdjustment(e.Row, 15)) = False Then Exit Sub
                'Exit if the Quantity actual is less than zero
                Dim dblAdjustments As Decimal = CDec(Me.flxAdjustment(e.Row, 6))
                ' In Variance mode, the resulting quantity is on hand plus the variance, rounded
                ' to 4 places. For example, 10 on hand and -3 gives 7. In Actual mode, the entered
                ' value in column 6 is used as is.
                If optVariance.Checked = True Then
                    Dim dbl As Decimal = CDec(Me.flxAdjustment(e.Row, 5))
                    Dim dbl2 As Decimal = CDec(Me.flxAdjustment(e.Row, 6))
                    dblAdjustments = Math.Round(dbl + dbl2, 4)
                End If

                ' A negative counted quantity never opens serial numbers.
                If optActual.Checked = True And CDec(Me.flxAdjustment(e.Row, 6)) < 0 Then
                    Exit Sub
                End If
                ' Convert.ToInt32 rounds to the nearest integer, so a fractional quantity such as
                ' 0.4 counts as no adjustment unless the row is a dimension item.
                If Convert.ToInt32(dblAdjustments) = 0 And CBool(Me.flxAdjustment(e.Row, 15)) = False Then Exit Sub 'No Adjustments to be made

                RefreshSerialNumbers(e.Row)
            ElseIf e.Col = 1 Then
                ' An existing code in the cell seeds the picker's search text.
                ' PopulateResultsToGrid clears strAutoSearch afterwards.
                If Not String.IsNullOrWhiteSpace(Me.flxAdjustment(e.Row, 1)) Then
                    strAutoSearch = flxAdjustment(e.Row, 1)
                End If

                Dim dlg As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, True, "", False, "")
                If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                PopulateResultsToGrid(e.Row, e.Col, dlg)
            ElseIf e.Col = 3 Then
                openInvLocationBinPicker(e.Row)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The connection is closed whatever happened in the handler. Any error while closing
            ' is ignored.
            Try
                If mSystemVariables.cn.State <> Data.ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch exc As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Writes the items picked in frmInvPickerNew into the grid. The first item goes into the
    ''' clicked row. Each item runs FlxAfterEdit as if the user had typed the code. When a specific
    ''' bin filter is active, the bin is also filled and column 3 goes through FlxAfterEdit.
    ''' </summary>
    Private Sub PopulateResultsToGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)
        strAutoSearch = ""
        ' Passing True ends any open cell editor without committing its text, so the typed text
        ' cannot overwrite the picked code.
        Me.flxAdjustment.FinishEditing(True)
        Dim TotalSelectedItem As Integer = Form.SelectedItems.Count
        For Each SelectedItem As frmInvPickerNew.SelectedItem In Form.SelectedItems
            Me.flxAdjustment(Row, Col) = SelectedItem.ItemCode
            Me.flxAdjustment(Row, 2) = SelectedItem.ItemDescription

            FlxAfterEdit(Col, Row, False)
            If Me.cboBin.SelectedIndex > 0 Then
                Me.flxAdjustment(Row, 3) = Me.cboBin.Text
                FlxAfterEdit(3, Row, False)
            End If
            ValidateGridAddNewIfNeeded()
            ' With several selections, Row moves to the grid's last row after
            ' ValidateGridAddNewIfNeeded, so the next item is written there.
            If TotalSelectedItem > 1 Then Row = Me.flxAdjustment.Rows.Count - 1
        Next
    End Sub

    ''' <summary>
    ''' Chooses a bin for the item in the given row at the selected location. The row needs an item
    ''' code first.
    ''' </summary>
    Private Sub openInvLocationBinPicker(ByVal row As Integer)
        Try

            If Len(CStr(Me.flxAdjustment(row, 1))) = 0 Then Exit Sub
            Dim strLocName As String = CStr(cboLocation.SelectedItem)
            Dim strItemNumber As String = CStr(Me.flxAdjustment(row, 1))

            Dim locBinPicker As New winInvLocBinPicker()
            locBinPicker = New winInvLocBinPicker(InvLocationBinPickerModuleType.SingleSelectAddQty, _
                                                  strItemNumber,
                                                  strLocName, 0D, Nothing, Nothing, False, "", "", False, False, False, False, False, False, 0D)
            If locBinPicker.ShowDialog Then
                ' If the picker is confirmed without a bin, the row's item, bin, bin id, on hand
                ' and column 11 are cleared.
                If String.IsNullOrWhiteSpace(locBinPicker.strBinName) Then
                    Me.flxAdjustment(row, 1) = ""
                    Me.flxAdjustment(row, 2) = ""

                    Me.flxAdjustment(row, 3) = ""
                    Me.flxAdjustment(row, 16) = 0
                    Me.flxAdjustment(row, 5) = 0D 'OnHand
                    Me.flxAdjustment(row, 11) = 0D 'variance
                    Exit Sub
                End If

                ' Rejects an item and bin pair already present in the grid. The comparison ignores
                ' case, and the current row is part of the check.
                For j As Integer = 1 To flxAdjustment.Rows.Count - 1
                    If StrComp(CStr(Me.flxAdjustment(j, 1)), strItemNumber, vbTextCompare) = 0 And StrComp(CStr(Me.flxAdjustment(j, 3)), locBinPicker.strBinName, vbTextCompare) = 0 Then
                        MessageBox.Show("The Bin " & locBinPicker.strBinName & " Is Already selected for the Item " & strItemNumber, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                Next

                Me.flxAdjustment(row, 3) = locBinPicker.strBinName
                Me.flxAdjustment(row, 16) = locBinPicker.lngBinId

                ' Outside an import, a newly chosen bin starts with zero on hand. The database
                ' lookup below runs only while blnImportInProgress is set.
                If blnImportInProgress = False Then
                    Me.flxAdjustment(row, 5) = 0D 'OnHand
                    Exit Sub
                End If
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim sqlCmd As New SqlCommand("SELECT INV.strDesc " & _
                ",LOC.strBinCode " & _
                ",EXT.lngBinID " & _
                ",EXT.decOnHand " & _
                "FROM tblInvExt IE " & _
                "INNER JOIN tblInv INV ON IE.strPartNumber = INV.strPartNumber " & _
                "INNER JOIN tblInvExtBin EXT ON IE.strPartNumber = EXT.strPartNumber AND IE.strLocName = EXT.strLocName " & _
                "INNER JOIN tblInvLocBin LOC ON EXT.lngBinID = LOC.lngID " & _
                "WHERE IE.strPartNumber = @SQstrPartNumber AND IE.strLocName = @SQstrLocName AND strBinCode = @SQstrBinCode", cn)

                ' Empty cells are sent as DBNull so the parameter is still passed to SQL, as a
                ' NULL.
                If Me.flxAdjustment(row, 1) = Nothing Then
                    sqlCmd.Parameters.AddWithValue("@SQstrPartNumber", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrPartNumber", Me.flxAdjustment(row, 1))
                End If
                sqlCmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                If Me.flxAdjustment(row, 3) = Nothing Then
                    sqlCmd.Parameters.AddWithValue("@SQstrBinCode", DBNull.Value)
                Else
                    sqlCmd.Parameters.AddWithValue("@SQstrBinCode", Me.flxAdjustment(row, 3))
                End If

                ' If several rows match, the last one wins. If none match, column 5 keeps its
                ' previous value.
                Using dr = sqlCmd.ExecuteReader
                    Do While dr.Read
                        Me.flxAdjustment(row, 5) = CDec(dr("decOnHand")) 'OnHand
                    Loop
                    dr.Close()
                End Using

            Else
                ' When the picker is cancelled on a row that has no bin yet, the row's item and
                ' quantities are cleared.
                If String.IsNullOrWhiteSpace(CStr(Me.flxAdjustment(row, 3))) AndAlso String.IsNullOrWhiteSpace(locBinPicker.strBinName) Then
                    Me.flxAdjustment(row, 1) = ""
                    Me.flxAdjustment(row, 2) = ""

                    Me.flxAdjustment(row, 3) = ""
                    Me.flxAdjustment(row, 16) = 0
                    Me.flxAdjustment(row, 5) = 0D 'OnHand
                    Me.flxAdjustment(row, 11) = 0D 'variance
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region
#Region "Refresh Grid"
    ''' <summary>
    ''' Rebuilds the grid from the database for the selected location and the current filters. It
    ''' does nothing until a location is chosen.
    ''' </summary>
    Private Sub RefreshForm()
        Dim ThisSqlCmd As SqlCommand
        Dim r As Row
        If cboLocation.SelectedIndex < 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Redraw is suspended while rows are added, and the grid is cut back to the header
            ' row.
            Me.flxAdjustment.Redraw = False
            Me.flxAdjustment.Rows.Count = 1
            '- --------
            ThisSqlCmd = New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExtBin.decAvail, " & _
                                        "tblInvExtBin.decOnHand, " & _
                                        "CASE WHEN ISNULL(tblInvSerialTypes.bitMethod,0) = 0 THEN ISNULL(tblInvSerialTypes.bitMethod,0) ELSE tblInv.bitInvSerialType END, " & _
                                        "CASE WHEN tblInvExt.decOnHand = 0 THEN 0 ELSE (tblInvExt.decValue / tblInvExt.decOnHand) END, " & _
                                       "ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType, ISNULL(tblInvSerialTypes.bitDimensionExist,0) ,strBinCode,lngBinID, ISNULL(strStockUnit, '') AS strStockUnit " & _
                                        "FROM tblInv " & _
                                        "INNER JOIN tblInvExt ON tblInv.strPartNumber=tblInvExt.strPartNumber " & _
                                        "INNER JOIN tblInvExtBin ON tblInv.strPartNumber = tblInvExtBin.strPartNumber AND tblInvExt.strLocName=tblInvExtBin.strLocName " & _
                                        "INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID=tblInvLocBin.lngID " & _
                                        "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType  " & _
                                        "WHERE (tblInvExtBin.strLocName = @SQStore) AND (tblInv.intType = 1) AND (tblInvExt.bitInactive = 0) AND (bitAllowed=1) AND bitOtherCmp = 0", cn)

            ' Optional filters are appended to the base query. Index 0 of the category and bin
            ' combos means no filter.
            If cboCategory.SelectedIndex > 0 Then
                ThisSqlCmd.CommandText &= " AND (tblInv.strCategory = @SQCatName)"
            End If
            If cboBin.SelectedIndex > 0 Then
                ThisSqlCmd.CommandText &= " AND (strBinCode = @SQstrBinCode)"
            End If
            If chkQtyGreaterZero.Checked = True Then
                ThisSqlCmd.CommandText &= " AND (tblInvExtBin.decOnHand > 0)"
            End If
            ' With Show All Active checked, rows with zero on hand stay in the list. Otherwise
            ' rows with zero on hand are dropped, unless the greater-than-zero filter already
            ' applies. Inactive items are excluded unless chkInactive is checked.
            If chkShowAllActive.Checked = True Then
                If chkInactive.Checked = False Then
                    ThisSqlCmd.CommandText &= " AND (tblInv.bitInactive = 0)"
                End If
            Else
                If chkQtyGreaterZero.Checked = False Then
                    ThisSqlCmd.CommandText &= " AND (tblInvExtBin.decOnHand != 0)"
                End If
                If chkInactive.Checked = False Then
                    ThisSqlCmd.CommandText &= " AND (tblInv.bitInactive = 0)"
                End If
            End If
            If PL_InvSortDescription = False Then
                ThisSqlCmd.CommandText &= " ORDER BY tblInv.strPartNumber"
            Else
                ThisSqlCmd.CommandText &= " ORDER BY tblInv.strDesc"
            End If

            ' Each parameter is added under the same condition that appended its placeholder, so
            ' the query and its parameters always match.
            ThisSqlCmd.Parameters.AddWithValue("@SQStore", Me.cboLocation.Text)
            If Me.cboBin.SelectedIndex > 0 Then
                ThisSqlCmd.Parameters.AddWithValue("@SQstrBinCode", Me.cboBin.Text)
            End If
            If cboCategory.SelectedIndex > 0 Then
                ThisSqlCmd.Parameters.AddWithValue("@SQCatName", Me.cboCategory.Text)
            End If

            ' Column 8 shows "Unassigned" for serial-tracked items. The serial flag is 0 when the
            ' item has no serial type or the type's bitMethod is 0; otherwise it is the item's own
            ' bitInvSerialType. Average cost in column 11 is value divided by on hand, for example
            ' 150 / 10 = 15, and 0 when on hand is 0.
            Using dr = ThisSqlCmd.ExecuteReader
                Do While dr.Read
                    r = flxAdjustment.Rows.Add
                    r(1) = CStr(dr("strPartNumber"))
                    r(2) = CStr(dr("strDesc"))
                    r(5) = CDec(dr(3)) 'OnHand
                    If CBool(dr(4)) = True Then
                        r(8) = "Unassigned"
                    End If
                    r(9) = CBool(dr(4)) 'Serial Validation
                    r(10) = 0D 'to be adjusted
                    r(11) = Convert.ToDecimal(dr(5)) 'Avg Cost
                    r(14) = CInt(dr(6)) 'Serial Lot Status
                    r(15) = CBool(dr(7)) 'Item Dimension
                    r(3) = CStr(dr(8)) 'strBinCode 
                    r(16) = CLng(dr(9)) 'lngBinID 
                    r(17) = False 'blnIsAddNewRowDummy
                    r(4) = CStr(dr("strStockUnit"))

                Loop
                dr.Close()
                ' ValidateGridAddNewIfNeeded runs here and again after the totals on a successful
                ' load.
                ValidateGridAddNewIfNeeded()
            End Using
            '- --------

        Catch ex As Exception
            ' On failure the grid is left with only the header, and the method returns before the
            ' totals are recalculated.
            ErrorDialog.Show(ex, Me, False)
            Me.flxAdjustment.Rows.Count = 1
            Exit Sub
        Finally
            ' Redraw is restored and cn is closed on every path. Any error while closing is
            ' ignored.
            Me.flxAdjustment.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch exc As Exception
            End Try
        End Try
        ' The total is recomputed only after a successful load, using the grid as it now stands.
        CalcTotalVarianceValue()
        ValidateGridAddNewIfNeeded()
    End Sub

#End Region

End Class
End Namespace
