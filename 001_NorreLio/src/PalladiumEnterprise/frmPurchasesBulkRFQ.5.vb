' Manages the required-items and vendor grids, the ship-to text and the required date on this
' form, and reads inventory, company and dimension data through the shared connection cn. Each
' database step opens cn if needed and closes it in a Finally block. A part number typed in the
' items grid goes through FlxAfterEdit_Items, which looks the item up, fills the row, rejects
' duplicates and checks the quantity. If no item matches, the inventory picker opens already
' searching for the typed text, and its choices come back through PopulateResultsToGrid, which
' calls FlxAfterEdit_Items again. After edits and deletions, ValidateGridAddNewIfNeeded_Items
' keeps a blank row at the bottom of the grid.
Imports NorreLio.Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

#Region "DocumentInfo"

#Region "Declarations"

#End Region

#End Region

#Region "Location change"

    ''' <summary>
    ''' Builds the text shown in txtShipTo. Index 0 uses the company's own address; any other index
    ''' uses the tblCompanyLoc row whose strLocName equals the combo text. Name and street lines
    ''' each end in a line break, city and province are each followed by two spaces, the postal code
    ''' follows directly, and the country goes on its own line; empty parts are skipped.
    ''' </summary>
    Private Sub cboDelLocations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDelLocations.SelectedIndexChanged

        ' No selection, as when the list is cleared, leaves txtShipTo unchanged.
        If cboDelLocations.SelectedIndex = -1 Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strMyTemp As String = ""

            If cboDelLocations.SelectedIndex = 0 Then

                Dim SQLCMD As New SqlClient.SqlCommand("SELECT strName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompany", cn)

                Using dtrread As SqlClient.SqlDataReader = SQLCMD.ExecuteReader

                    While dtrread.Read

                        ' The name is assigned rather than appended, so any row that has a name
                        ' starts the address text afresh.
                        If Len(CStr(dtrread.Item(0))) > 0 Then strMyTemp = CStr(dtrread.Item(0)) & vbNewLine
                        If Len(CStr(dtrread.Item(1))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(1)) & vbNewLine
                        If Len(CStr(dtrread.Item(2))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(2)) & vbNewLine
                        If Len(CStr(dtrread.Item(3))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(3)) & "  "
                        If Len(CStr(dtrread.Item(4))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(4)) & "  "
                        If Len(CStr(dtrread.Item(5))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(5))
                        If Len(CStr(dtrread.Item(6))) > 0 Then strMyTemp = strMyTemp & vbNewLine & CStr(dtrread.Item(6))

                    End While

                    dtrread.Close()

                End Using

            Else

                Dim SQLCMD As New SqlClient.SqlCommand("SELECT strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry FROM tblCompanyLoc " & _
                "WHERE strLocName = @SQLocName", cn)

                ' The location name is passed as a parameter rather than joined into the SQL text.
                SQLCMD.Parameters.AddWithValue("@SQLocName", cboDelLocations.Text)

                Using dtrread As SqlClient.SqlDataReader = SQLCMD.ExecuteReader

                    While dtrread.Read

                        If Len(CStr(dtrread.Item(0))) > 0 Then strMyTemp = CStr(dtrread.Item(0)) & vbNewLine
                        If Len(CStr(dtrread.Item(1))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(1)) & vbNewLine
                        If Len(CStr(dtrread.Item(2))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(2)) & vbNewLine
                        If Len(CStr(dtrread.Item(3))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(3)) & "  "
                        If Len(CStr(dtrread.Item(4))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(4)) & "  "
                        If Len(CStr(dtrread.Item(5))) > 0 Then strMyTemp = strMyTemp & CStr(dtrread.Item(5))
                        If Len(CStr(dtrread.Item(6))) > 0 Then strMyTemp = strMyTemp & vbNewLine & CStr(dtrread.Item(6))

                    End While

                    dtrread.Close()

                End Using

            End If

            ' If no row was read, the text box is set to an empty string.
            txtShipTo.Text = strMyTemp

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Errors while closing are swallowed, so they never replace the error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Keeps the required date intReqDays after the document date; for example, an intReqDays of 7
    ''' gives a required date seven days later. Posted documents are left untouched.
    ''' </summary>
    Private Sub dtpDocDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDocDate.ValueChanged

        If blnPosted = True Then Exit Sub

        Try

            ' MinDate is set first, so the new Value is checked against the system's earliest
            ' allowed date. Any exception, such as a value outside the picker's range, is ignored.
            dtpReqDate.MinDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed

            dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, dtpDocDate.Value)

        Catch : End Try

    End Sub

#Region "Flex Items"

    ''' <summary>
    ''' A deletion may leave no blank row, so one is added if needed.
    ''' </summary>
    Private Sub flxPurchases_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.AfterDeleteRow
        ValidateGridAddNewIfNeeded_Items()
    End Sub

    Private Sub flxRequiredItems_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.BeforeDeleteRow

        ' Rows with a value in column 0 are treated as saved and cannot be deleted.
        If Len(CStr(flxRequiredItems.Item(e.Row, 0))) > 0 Then e.Cancel = True

    End Sub

    Private Sub flxRequiredItems_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.AfterEdit
        ' Edits raised while the form is closing are ignored, so no lookups or dialogs run during
        ' teardown.
        If Me.Tag = "Closing" Then Exit Sub
        FlxAfterEdit_Items(e.Col, e.Row)
    End Sub

    Private Sub flxRequiredItems_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.StartEdit
        ' Only the description column (2) gets spell checking, and only while the system settings
        ' select a dictionary.
        If e.Col <> 2 Then Exit Sub
        Try
            If Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentSpellCheckDictionary <> Global.NorreLio.Palladium.Common.Settings.mEnums.PL_SpellCheckMode.PL_SpellCheckDisabled Then
                ' Get access to the active editor.
                Dim txt As TextBoxBase = TryCast(flxRequiredItems.Editor, TextBoxBase)
                'Turn on spell checking.
                If txt IsNot Nothing Then C1SpellChecker1.SetSpellChecking(txt, True)
            End If
        Catch ex As Exception
            ' On failure, the editor is closed before the error dialog is shown.
            flxRequiredItems.FinishEditing()
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxRequiredItems_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.BeforeEdit

        ' Row 0 is the header.
        If e.Row = 0 Then Exit Sub

        If e.Col = 1 Or e.Col = 2 Or e.Col = 3 Then

            'no editing on rows already saved
            If Len(CStr(flxRequiredItems.Item(e.Row, 0))) > 0 Then e.Cancel = True : Exit Sub

        Else

            ' Columns other than 1 to 3 can be edited only once the row has a part number.
            If Len(CStr(flxRequiredItems.Item(e.Row, 1))) = 0 Then e.Cancel = True : Exit Sub

        End If

    End Sub

    Private Sub flxRequiredItems_KeyDown(sender As Object, e As KeyEventArgs) Handles flxRequiredItems.KeyDown
        Try
            ' Pressing Enter in the part-number column of a data row opens the picker as if its
            ' cell button were clicked, using the current selection as the target cell.
            If flxRequiredItems.Selection.c1 = 1 And Not flxRequiredItems.Selection.ContainsRow(0) Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxRequiredItems.FinishEditing(True)
                    Dim e1 As New C1.Win.C1FlexGrid.RowColEventArgs(flxRequiredItems.Selection.r1, flxRequiredItems.Selection.c1)
                    flxRequiredItems_CellButtonClick(Nothing, e1)
                End If
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Handles the cell button for each column: column 1 opens the inventory picker, column 2 edits
    ''' the HTML extended description kept in column 6, and column 3 opens the dimension entry for
    ''' the row.
    ''' </summary>
    Private Sub flxRequiredItems_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRequiredItems.CellButtonClick

        Try

            If e.Col = 1 Then

                ' strAutoSearch holds text typed into a row that matched no item, so the picker
                ' opens already searching for it.
                Dim myForm As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")

                ' It is cleared at once, so the search text is used for this one picker only.
                strAutoSearch = ""

                myForm.ShowList = True

                If myForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then myForm.Dispose() : Exit Sub

                PopulateResultsToGrid(e.Row, e.Col, myForm)

                myForm.Dispose()

            ElseIf e.Col = 2 Then

                Dim objForm As New frmExtendedDescription

                objForm.txtExtendedDesc.HtmlText = CStr(flxRequiredItems.Item(e.Row, 6))

                If objForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then objForm.Dispose() : Exit Sub

                flxRequiredItems.Item(e.Row, 6) = objForm.txtExtendedDesc.HtmlText

                objForm.Dispose()

            ElseIf e.Col = 3 Then

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    LoadDimensions(e.Row)

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try

            End If

        Catch ex As Exception
            ' Any failure empties the row and puts the cursor back in the part-number column.
            flxRequiredItems.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxRequiredItems.Select(e.Row, 1, True)
        Finally
            ' Runs even when a dialog is cancelled, so the grid still gets a blank row after the
            ' picker or editor closes.
            ValidateGridAddNewIfNeeded_Items()
        End Try

    End Sub

    ''' <summary>
    ''' Writes each item chosen in the picker into the grid, starting at Row. Each item gets its
    ''' code and description, and then FlxAfterEdit_Items, with blnBypassDimensionInvoke set, fills
    ''' the rest from tblInv and runs the duplicate check without opening dimensions. The picker's
    ''' quantity and the dimension handling follow here.
    ''' </summary>
    Private Sub PopulateResultsToGrid(Row As Integer, Col As Integer, ByVal Form As frmInvPickerNew)
        Try
            strAutoSearch = ""
            flxRequiredItems.FinishEditing(True)
            Dim qty As Decimal = 1
            Dim RowCount As Integer = Form.SelectedItems.Count
            For Each i As frmInvPickerNew.SelectedItem In Form.SelectedItems
                flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxRequiredItems(Row, Col) = i.ItemCode
                flxRequiredItems(Row, 2) = i.ItemDescription
                FlxAfterEdit_Items(Col, Row, True)

                ' A duplicate or failed lookup leaves this cell empty, so the quantity step is
                ' skipped for that item.
                If flxRequiredItems(Row, Col) IsNot Nothing Then
                    qty = i.Quantity
                    ' A picker quantity of 0 is treated as 1.
                    If qty = 0 Then qty = 1
                    Try
                        ' FlxAfterEdit_Items closes cn in its Finally block, so cn is reopened
                        ' here.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim SQLCMD As New SqlClient.SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles WHERE strDimProCode = @SQstrDimProCode", cn)
                        SQLCMD.Parameters.AddWithValue("@SQstrDimProCode", flxRequiredItems.Item(Row, 7))

                        ' If the profile has bitAutoInvoke set, the dimension entry opens instead
                        ' of the picker quantity being used. For other items the quantity is set
                        ' unless the item type is NonStockInventoryItem, which keeps the 1 written
                        ' by the lookup.
                        If CBool(SQLCMD.ExecuteScalar()) Then
                            LoadDimensions(Row)
                        Else
                            If CInt(flxRequiredItems.Item(Row, 5)) <> Global.NorreLio.Palladium.Common.Settings.mEnums.InvType.NonStockInventoryItem Then
                                flxRequiredItems.Item(Row, 3) = qty
                            End If
                        End If

                    Catch ex As Exception
                        ' If the dimension query fails, the quantity is still applied before the
                        ' error is shown.
                        If CInt(flxRequiredItems.Item(Row, 5)) <> Global.NorreLio.Palladium.Common.Settings.mEnums.InvType.NonStockInventoryItem Then
                            flxRequiredItems.Item(Row, 3) = qty
                        End If
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                    ' Runs the zero, negative and rounding checks on whatever quantity the row now
                    ' holds.
                    FlxAfterEdit_Items(3, Row)
                End If
                ' When several items were selected, each later item goes into the last row, which
                ' is the blank row just added by ValidateGridAddNewIfNeeded_Items. For example, a
                ' header and one filled row give a count of 3 after the append, so the next item
                ' lands in row 2.
                If RowCount > 1 Then Row = flxRequiredItems.Rows.Count - 1
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks and completes a row after an edit in column Col. Column 1 is looked up in tblInv,
    ''' column 2 is cut to 500 characters, and column 3 must be a positive quantity. Paths that
    ''' reach the end then resize the rows and ensure a blank row. blnBypassDimensionInvoke stops
    ''' the automatic dimension entry, for callers that handle it themselves.
    ''' </summary>
    Friend Function FlxAfterEdit_Items(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnBypassDimensionInvoke As Boolean = False) As Boolean

        ' Any pending auto-search text is dropped; only the not-found branch below sets it again.
        strAutoSearch = ""

        Try

            If Col = 1 Then

                Dim strPartNumber As String = CStr(flxRequiredItems.Item(Row, 1))

                ' The row is emptied before the lookup, so it is refilled only from tblInv and
                ' keeps no stale values.
                flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

                ' Clearing the part number leaves an empty row and stops here.
                If Len(strPartNumber) = 0 Then ValidateGridAddNewIfNeeded_Items() : Exit Function

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim SQLCMD As New SqlClient.SqlCommand

                    SQLCMD.Connection = cn
                    ' The entered text may be a part number or either barcode, and items of type 5
                    ' are excluded. SingleRow means only the first match is used.
                    SQLCMD.CommandText = "SELECT strPartNumber, strDesc, intType, strExtendedDesc, tblInv.strDimProCode FROM tblInv " &
                    "WHERE (strPartNumber = @SQPart OR strBarCode = @SQPart OR strBarCode2 = @SQPart) AND (intType <> 5)"

                    SQLCMD.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar

                    Using dtrRead As SqlClient.SqlDataReader = SQLCMD.ExecuteReader(CommandBehavior.SingleRow)

                        If dtrRead.HasRows = True Then

                            dtrRead.Read()

                            flxRequiredItems.Item(Row, 1) = CStr(dtrRead.Item(0))
                            flxRequiredItems.Item(Row, 2) = CStr(dtrRead.Item(1))
                            ' A newly found item starts with a quantity of 1.
                            flxRequiredItems.Item(Row, 3) = CDec(1)

                            flxRequiredItems.Item(Row, 5) = CInt(dtrRead.Item(2))
                            flxRequiredItems.Item(Row, 6) = CStr(dtrRead.Item(3))
                            flxRequiredItems.Item(Row, 7) = CStr(dtrRead.Item(4))
                        Else

                            ' Not found: the typed text becomes strAutoSearch and the picker opens
                            ' for this row. Its choices return through PopulateResultsToGrid,
                            ' which calls this function again for column 1.
                            dtrRead.Close()

                            Beep()

                            flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                            flxRequiredItems.Select(Row, 1, True)

                            Dim objargs As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)

                            'Call the Search Form
                            strAutoSearch = strPartNumber
                            flxRequiredItems_CellButtonClick(Nothing, objargs)

                            Exit Function

                        End If

                        dtrRead.Close()

                    End Using

                    ' The dimension entry opens automatically here only when the profile in column
                    ' 7 has bitAutoInvoke set.
                    If blnBypassDimensionInvoke = False Then
                        'set row if disabled for auto open dimension pickers
                        Dim DimCMD As New SqlClient.SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles WHERE strDimProCode = @SQstrDimProCode", cn)
                        DimCMD.Parameters.AddWithValue("@SQstrDimProCode", flxRequiredItems.Item(Row, 7))

                        If CBool(DimCMD.ExecuteScalar()) Then
                            LoadDimensions(Row)
                        End If
                    End If

                Catch ex As Exception

                    ' A failed lookup empties the row, returns focus to column 1 and skips the
                    ' duplicate check.
                    flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    flxRequiredItems.Select(Row, 1, True)

                    ErrorDialog.Show(ex, Me, False)

                    Exit Function

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try

                'Need to look for duplicates! Else if valid, add
                'Validate if part number is already added in this form!

                Dim intCount As Integer

                ' The stored part number is compared, ignoring case, with column 1 of every other
                ' row. A match empties the new row.
                For intCount = 1 To flxRequiredItems.Rows.Count - 1

                    ' The row itself is skipped. For example, entering "abc" while row 2 holds
                    ' "ABC" reports row 2, and the function exits without resizing the rows or
                    ' adding one.
                    If intCount <> Row Then

                        If StrComp(CStr(flxRequiredItems.Item(intCount, 1)), CStr(flxRequiredItems.Item(Row, 1)), CompareMethod.Text) = 0 Then

                            MessageBox.Show("Added Item (" & strPartNumber & ") already exists - on row: " & CStr(intCount), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                            flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

                            Exit Function
                        End If

                    End If

                Next

            End If

            ' Description edits are cut to their first 500 characters.
            If Col = 2 AndAlso Len(CStr(flxRequiredItems.Item(Row, 2))) > 500 Then
                flxRequiredItems.Item(Row, 2) = Mid(CStr(flxRequiredItems.Item(Row, 2)), 1, 500)
            End If
            If Col = 3 Then

                ' Zero becomes 1, and a negative value becomes its absolute value (for example,
                ' -2.5 becomes 2.5), each with a warning.
                If CDec(flxRequiredItems.Item(Row, 3)) = 0 Then
                    flxRequiredItems.Item(Row, 3) = CDec(1)
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                If CDec(flxRequiredItems.Item(Row, 3)) < 0 Then
                    flxRequiredItems.Item(Row, 3) = flxRequiredItems.Item(Row, 3) * -1D
                    MessageBox.Show("Quantity cannot be less than zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ' The quantity is then rounded to 4 decimal places; for example, 2.123456 becomes
                ' 2.1235.
                Dim CorrectAmount As Decimal = CDec(flxRequiredItems.Item(Row, 3))
                flxRequiredItems.Item(Row, 3) = Math.Round(CorrectAmount, 4)

            End If

        Catch ex As Exception

            ' Any failure, such as a quantity that cannot be converted to Decimal, shows the error
            ' and empties the row.
            ErrorDialog.Show(ex, Me, False)
            flxRequiredItems.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxRequiredItems.Select(Row, 1, True)

        End Try

        ' The rows are resized to their content, and a blank row is ensured.
        flxRequiredItems.AutoSizeRows()

        ValidateGridAddNewIfNeeded_Items()

    End Function

    'Function if the item line is empty and then add new is needed! New items purchases
    Friend Sub ValidateGridAddNewIfNeeded_Items()
        ' A row is appended only when every data row has both a part number (column 1) and a
        ' quantity (column 3); an incomplete row counts as the blank one. For example, a header
        ' and two complete rows give a count of 3, which becomes 4, and the new row is scrolled
        ' into view.
        Dim i As Integer
        For i = 1 To flxRequiredItems.Rows.Count - 1
            If Len(CStr(flxRequiredItems.Item(i, 1))) = 0 Or Len(CStr(flxRequiredItems.Item(i, 3))) = 0 Then
                Exit Sub
            End If
        Next i
        flxRequiredItems.Rows.Count = flxRequiredItems.Rows.Count + 1
        flxRequiredItems.ShowCell(flxRequiredItems.Rows.Count - 1, 0)
    End Sub
#End Region

#Region "Flex Vendors"

    ''' <summary>
    ''' Keeps a blank row in the vendors grid after a deletion.
    ''' </summary>
    Private Sub flxVendors_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVendors.AfterDeleteRow
        ValidateGridAddNewIfNeeded_Vendors()
    End Sub

    Private Sub flxVendors_BeforeDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVendors.BeforeDeleteRow
        ' Saved vendor rows, marked by a value in column 0, cannot be deleted.
        If Len(CStr(flxVendors.Item(e.Row, 0))) > 0 Then e.Cancel = True
    End Sub

    Private Sub flxVendors_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVendors.AfterEdit
        ' As in the items grid, edits made while the form is closing are skipped.
        If Me.Tag = "Closing" Then Exit Sub
        FlxAfterEdit_Vendors(e.Col, e.Row)
    End Sub

    Private Sub flxVendors_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVendors.BeforeEdit

        If e.Row = 0 Then Exit Sub

        ' Columns 1 and 4 are locked on saved rows; other columns need column 1 filled first.
        If e.Col = 1 Or e.Col = 4 Then

            'no editing on rows already saved
            If Len(CStr(flxVendors.Item(e.Row, 0))) > 0 Then e.Cancel = True : Exit Sub

        Else

            If Len(CStr(flxVendors.Item(e.Row, 1))) = 0 Then e.Cancel = True : Exit Sub

        End If

    End Sub

#End Region

End Class
End Namespace
