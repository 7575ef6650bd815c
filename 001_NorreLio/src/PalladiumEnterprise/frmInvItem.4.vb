' Handles edits, clicks and tooltips for several grids and panels of the inventory item form. In
' the upsell and BOM grids, a typed part number or barcode is looked up in tblInv. A match fills
' the row. A miss clears the row and opens the item picker seeded with the typed text through
' strAutoSearch. Each lookup opens the form's shared cn connection and closes it again in a
' Finally block. Other handlers split a reorder point across reorder rows, build the tax exemption
' list from tblTaxDef, and attach or extract files. Most BOM and auto-build changes end by calling
' GoodToGo.
Option Explicit On

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents nudBOMQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstExempt As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Bill of materials grid: column 1 holds the part number, 2 the description, 3 the stock
    ''' location and 4 the quantity.
    ''' </summary>
    Friend WithEvents flxBOM As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboWorkCentreSelected As System.Windows.Forms.ComboBox
    Friend WithEvents cboWorkCentre As ComboBox
    Friend WithEvents chkAutoBuildSameLoc As CheckBox
    Friend WithEvents chkAutoBuild As CheckBox

    ''' <summary>
    ''' Unmatched text from the last grid lookup, handed to the next simulated find-button click so
    ''' the picker opens already searching for it; cleared at the start of each after-edit and once
    ''' the BOM picker is built.
    ''' </summary>
    Private strAutoSearch As String

    ''' <summary>
    ''' After-edit logic for the upsell grid. Column 1 resolves the typed code against active items
    ''' and fills description and quantity; column 3 rejects a zero quantity. Every path returns
    ''' False.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional Quantity As Decimal = 1) As Boolean

        strAutoSearch = ""

        ' Skips all lookups and dialogs once the form's Tag marks it as closing.
        If Me.Tag = "Closing" Then Exit Function

        Dim strPartNumber As String

        Try
            If Col = 1 Then

                ' The typed code is read before the row is cleared, because clearing wipes it;
                ' clearing first means a failed lookup never leaves an old description or quantity
                ' behind.
                strPartNumber = flxItemUpsell(Row, 1)
                flxItemUpsell.Rows(Row).Clear(ClearFlags.Content)

                If Len(strPartNumber) = 0 Then Exit Function

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cnCommand As New SqlCommand
                    cnCommand.Connection = cn
                    ' Matches either the part number or the barcode, so a scanned barcode is
                    ' replaced in the cell by the real part number from the first column of the
                    ' result.
                    cnCommand.CommandText = "SELECT tblInv.strPartNumber, tblInv.strDesc FROM tblInv WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode) AND tblInv.bitInactive = 0"

                    cnCommand.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                    cnCommand.Parameters.AddWithValue("@SQBarCode", strPartNumber).SqlDbType = SqlDbType.NVarChar

                    ' SingleRow means only the first matching item is used if the part number and
                    ' barcode match different rows.
                    Using cnRead As SqlDataReader = cnCommand.ExecuteReader(CommandBehavior.SingleRow)
                        If cnRead.HasRows Then
                            cnRead.Read()
                            flxItemUpsell(Row, 1) = CStr(cnRead.Item(0))
                            flxItemUpsell(Row, 2) = CStr(cnRead.Item(1))
                            ' Quantity is 1 unless the caller passes another value.
                            flxItemUpsell(Row, 3) = Quantity
                            cnRead.Close()
                        Else
                            cnRead.Close()
                            ' No active item matched: beep, empty the row, put the cursor back on
                            ' column 1 and open the finder with the typed text as its search.
                            Beep()
                            flxItemUpsell.Rows(Row).Clear(ClearFlags.Content)
                            flxItemUpsell.Select(Row, 1, True)

                            'simulate user has clicked the find button
                            Dim args As New RowColEventArgs(Row, Col)
                            strAutoSearch = strPartNumber
                            flxItemUpsell_CellButtonClick(Nothing, args)
                            Exit Function
                        End If
                        cnRead.Close()
                    End Using
                Catch ex As Exception
                    flxItemUpsell.Rows(Row).Clear(ClearFlags.Content)
                    flxItemUpsell.Select(Row, 1, True)
                    ErrorDialog.Show(ex, Me)
                    Exit Function
                Finally
                    Try
                        ' Runs even after the Exit Function calls above, so the connection is
                        ' closed on every path.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

            End If

            If Col = 3 Then
                'must not be zero
                If CDec(flxItemUpsell(Row, 3)) = 0 Then
                    flxItemUpsell(Row, 3) = 1D
                    Dim str As String = Application.ProductName
                    MessageBox.Show("Quantity Cannot Be Zero", str, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            flxItemUpsell.Rows(Row).Clear(ClearFlags.Content)
            flxItemUpsell.Select(Row, 1, True)
        End Try

        Return False

    End Function

    Private Sub flxItemUpsell_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItemUpsell.MouseEnterCell
        ' The tooltip is set only over the header of column 4 and is blanked everywhere else, so
        ' it does not follow the mouse into data cells.
        If e.Col = 4 And e.Row = 0 Then
            C1SuperTooltip1.SetToolTip(flxItemUpsell, "Change the Recommended Quantity Proportionate to the Sales Quantity")
        Else
            C1SuperTooltip1.SetToolTip(flxItemUpsell, "")
        End If

    End Sub

    Private Sub nudReorderPoint_Enter(sender As Object, e As EventArgs) Handles nudReorderPoint.Enter
        ' Selects the whole text on entry so typing replaces the value instead of appending to it.
        nudReorderPoint.Select(0, 1000)
    End Sub

    Private Sub flxReorder_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxReorder.AfterEdit

        ' Column 8 is the reorder quantity; a negative entry such as -5 is flipped to 5.
        If e.Col = 8 Then
            Dim dblCurrentReorder As Decimal = flxReorder(e.Row, 8)

            If dblCurrentReorder < 0 Then
                dblCurrentReorder *= -1
                flxReorder(e.Row, 8) = dblCurrentReorder
            End If
        End If

    End Sub

    Private Sub cmdReorderAllocate_Click(sender As Object, e As EventArgs) Handles cmdReorderAllocate.Click


        Try
            ' With a zero reorder point, or only the header row present, every reorder quantity is
            ' set to 0; with no data rows the loop does nothing.
            If nudReorderPoint.Value = 0 Or flxReorder.Rows.Count = 1 Then

                For intRow As Integer = 1 To flxReorder.Rows.Count - 1
                    flxReorder(intRow, 8) = 0
                Next


                Exit Sub
            End If

            'How many rows without last row of min order amount
            Dim intAverageCount As Integer = CInt(Convert.ToInt64(nudReorderPoint.Value) \ (flxReorder.Rows.Count - 1))
            Dim intAmount As Integer

            For intRow = 1 To flxReorder.Rows.Count - 2
                'assign average counts except last row
                flxReorder(intRow, 8) = intAverageCount
            Next

            ' The last row takes whatever the integer division dropped, so the split always adds
            ' back up to the reorder point.
            intAmount = nudReorderPoint.Value - (intAverageCount * (flxReorder.Rows.Count - 2))
            flxReorder(flxReorder.Rows.Count - 1, 8) = intAmount

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub flxReorder_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles flxReorder.MouseEnterCell
        ' Only the header cells of columns 1, 2 and 8 set a tooltip here.
        If e.Row = 0 And e.Col = 1 Then
            With flxReorder
                ttip.SetToolTip(flxReorder, "Average daily sales as calculated per Inventory Forecasting.")
            End With
        ElseIf e.Row = 0 And e.Col = 2 Then
            With flxReorder
                ttip.SetToolTip(flxReorder, "Minimum level used to trigger the reorder process, calculated as follows: (Order Lead Time x Average Daily Sales) x (1+ Safety Factor).")
            End With
        ElseIf e.Row = 0 And e.Col = 8 Then
            With flxReorder
                ttip.SetToolTip(flxReorder, "Minimum Level +  (Days Sales In stock x Average Daily Sales) rounded up to Greater of Economic Order Factor or Min Order Quantity.")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Lists every tax name from tblTaxDef that is not already in lstExempt in a picker. On OK, the
    ''' chosen name is added to the exemption list.
    ''' </summary>
    Private Sub cmdAddTax_Click(sender As Object, e As EventArgs) Handles cmdAddTax.Click
        'show a picklist of the tax definitions that are not already in the list

        Dim frmNew As New frmTaxDefPicker
        Dim strTaxDef As String

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'fetch
            'remove names that are already in the list
            Dim cnCommand As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using cnRead As SqlDataReader = cnCommand.ExecuteReader()

                'iterate through results
                Do While cnRead.Read

                    strTaxDef = cnRead.Item(0)
                    For i As Integer = 0 To lstExempt.Items.Count - 1
                        ' The comparison ignores case. Blanking strTaxDef marks the name as
                        ' already listed, so the check below skips it.
                        If StrComp(strTaxDef, lstExempt.Items(i), CompareMethod.Text) = 0 Then strTaxDef = "" : Exit For
                    Next
                    If Len(strTaxDef) > 0 Then
                        frmNew.lvwTaxDef.Items.Add(CStr(cnRead.Item(0)))
                    End If
                Loop

                cnRead.Close()
            End Using


        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The picker is shown only after the Finally block has closed the connection; a failed
        ' query exits before it appears.
        If frmNew.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Only the first selected entry is taken, so one tax definition is added per dialog.
        lstExempt.Items.Add(frmNew.lvwTaxDef.SelectedItems.Item(0).Text)

    End Sub

    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        If lstExempt.SelectedItems.Count = 0 Then Exit Sub
        ' Removes just the single selected index.
        lstExempt.Items.RemoveAt(lstExempt.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Runs after an edit to any column. The quantity is checked after rounding to 2 decimals, so
    ''' 0.004 rounds to 0 and becomes 1. A cost of -0.004 rounds to 0, is not below zero and is left
    ''' as entered, while -12.5 becomes 12.5.
    ''' </summary>
    Private Sub flxInvHist_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxInvHist.AfterEdit

        'qty should not be negative or 0
        If System.Math.Round(CDec(flxInvHist.Item(e.Row, 1)), 2) <= 0 Then flxInvHist.Item(e.Row, 1) = 1D

        'cost should not be negative
        If System.Math.Round(CDec(flxInvHist.Item(e.Row, 2)), 2) < 0 Then flxInvHist.Item(e.Row, 2) = CDec(flxInvHist.Item(e.Row, 2)) * -1

    End Sub

    Private Sub nudBOMQty_Enter(sender As Object, e As EventArgs) Handles nudBOMQty.Enter
        nudBOMQty.Select(0, 1000)
    End Sub

    Private Sub chkAutoBuild_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoBuild.CheckedChanged
        If chkAutoBuild.Checked Then

            ' The warning is suppressed while blnLoadingForm is set. Unchecking the box re-enters
            ' this handler through the Else branch, which resets the dependent options and calls
            ' GoodToGo before this Exit Sub is reached.
            If chkSerialTypes.Checked And Not blnLoadingForm Then
                Dim str As String = Application.ProductName
                MessageBox.Show("Kit Items cannot be Serial / Lot Items as the Inventory Movement is at Component Level and not at Kit Item Level.", str, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                chkAutoBuild.Checked = False
                Exit Sub
            Else
                ' An auto-built kit is fixed at a BOM quantity of 1.
                nudBOMQty.Value = 1
                nudBOMQty.Enabled = False
                chkAllowAdjustKit.Enabled = True
                chkAllowAdjustKit.Checked = True
            End If

        Else
            nudBOMQty.Enabled = True
            chkAllowAdjustKit.Enabled = False
            chkAllowAdjustKit.Checked = False
            chkAutoBuildSameLoc.Checked = False
            chkPrintComp.Checked = False
            chkSumComp.Checked = False
        End If

        ' The same-location, print and sum options can be used only while auto-build is on.
        chkAutoBuildSameLoc.Enabled = chkAutoBuild.Checked
        chkPrintComp.Enabled = chkAutoBuild.Checked
        chkSumComp.Enabled = chkAutoBuild.Checked

        GoodToGo()
    End Sub

    Private Sub flxBOM_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxBOM.CellButtonClick

        Try
            ' Column 1 opens the item picker seeded with strAutoSearch. Column 3 opens the
            ' location picker for the part in column 1 and writes the first chosen location.
            ' Cancelling either dialog exits before GoodToGo.
            If e.Col = 1 Then
                Dim frm As frmInvPickerNew = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                frm.ShowList = True
                If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                PopulateResultsToGridBOM(e.Row, e.Col, frm)

            ElseIf e.Col = 3 Then
                Dim frmNew As New frmInvLocationPicker(CStr(flxBOM(e.Row, 1)), True, 0, False)
                If frmNew.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                flxBOM(e.Row, e.Col) = frmNew.lvwInventory.SelectedItems(0).Text
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

        GoodToGo()
    End Sub


    Private Sub flxBOM_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxBOM.AfterEdit
        FlxAfterEditBOM(e.Col, e.Row)
        GoodToGo()
    End Sub


    Private Sub flxBOM_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxBOM.BeforeEdit
        ' The header row is ignored. Until column 1 holds a part number, every other column in
        ' that row refuses editing.
        If e.Row = 0 Then Exit Sub
        If CStr(flxBOM(e.Row, 1)) = "" And e.Col <> 1 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub


    Private Sub flxBOM_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxBOM.AfterDeleteRow
        'ensure there is at least one non blank row
        ValidateGridAddNewIfNeededBOM()

        'move the current cell
        flxBOM.Select(1, 1, True)

        GoodToGo()
    End Sub


    Private Sub cboWorkCentre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        ' Mirrors the index into the second combo, so both combos must list their work centres in
        ' the same order.
        cboWorkCentreSelected.SelectedIndex = cboWorkCentre.SelectedIndex
    End Sub

    Private Sub cboDefaultLoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDefaultLoc.SelectedIndexChanged
        GoodToGo()
    End Sub


    Private Sub InsertRowAboveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        If flxBOM.AllowEditing = False Then Exit Sub
        ' With only the header left there is no row to insert above, so a blank entry row is
        ' appended instead.
        If flxBOM.Rows.Count = 1 Then
            ValidateGridAddNewIfNeededBOM()
            Exit Sub
        End If

        flxBOM.Rows.Insert(flxBOM.Row)

        flxBOM.Select(flxBOM.Row - 1, 1, True)
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' A Row below 1 means the header or no current row, so there is nothing to delete.
        If flxBOM.Row < 1 Then Exit Sub
        flxBOM.Rows.Remove(flxBOM.Row)

        'if all rows are deleted then add a blank
        If flxBOM.Rows.Count = 1 Then
            ValidateGridAddNewIfNeededBOM()
        End If

        ' When a single data row is left, it becomes the current cell.
        If flxBOM.Rows.Count = 2 Then
            flxBOM.Select(1, 1, True)
        End If

    End Sub

    ''' <summary>
    ''' Appends one row and scrolls to it only when no data row has an empty column 1. Example: rows
    ''' A and B filled gives a new row 3, but any blank row anywhere stops the append. With just the
    ''' header, the loop does not run and a row is added.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeededBOM()

        'ensure there is at least one non blank row
        Dim blnAddRow As Boolean = False

        For intR As Integer = 1 To flxBOM.Rows.Count - 1
            If Len(CStr(flxBOM.Item(intR, 1))) = 0 Then
                blnAddRow = True
            End If
        Next

        If blnAddRow = False Then
            flxBOM.Rows.Count += 1
            flxBOM.ShowCell(flxBOM.Rows.Count - 1, 0)
        End If

    End Sub

    ''' <summary>
    ''' Writes each item chosen in the picker into the BOM grid, then runs FlxAfterEditBOM on it to
    ''' confirm it against the database and fill its location.
    ''' </summary>
    Private Sub PopulateResultsToGridBOM(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)
        strAutoSearch = ""
        Dim intCount As Integer = Form.SelectedItems.Count
        For Each itm As frmInvPickerNew.SelectedItem In Form.SelectedItems
            'does the part number picked equal the one entered in the form then skip it
            If StrComp(itm.ItemCode, mskPartNumber.Text, CompareMethod.Text) = 0 Then
                Dim str As String = Application.ProductName
                MessageBox.Show("Can't add BOM item that is the same item as the master item adding it.", str, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo SkipIteration
            End If

            Dim dblSalesQty As Decimal = 1

            'clear the row
            flxBOM.FinishEditing(True)
            flxBOM.Rows(Row).Clear(ClearFlags.Content)

            flxBOM.Item(Row, Col) = itm.ItemCode
            flxBOM.Item(Row, 2) = itm.ItemDescription
            dblSalesQty = itm.Quantity
            ' A picked quantity of 0 is treated as 1.
            If dblSalesQty = 0 Then dblSalesQty = 1
            ' The Col 1 lookup below clears this row and rewrites column 4 from its Decimal
            ' Quantity parameter, so a fractional pick quantity is kept.
            flxBOM.Item(Row, 4) = dblSalesQty

            'AFTER EDIT
            FlxAfterEditBOM(Col, Row, dblSalesQty)

            'if more than one row
            'select last row
            If intCount > 1 Then
                Row = flxBOM.Rows.Count - 1
            End If

SkipIteration:
        Next

    End Sub

    ''' <summary>
    ''' Same lookup as FlxAfterEdit, but for the BOM grid. Only active items with intType = 1 are
    ''' accepted, column 3 is filled with FetchInvLocation of the typed text, and the function never
    ''' sets a return value.
    ''' </summary>
    Private Function FlxAfterEditBOM(ByVal Col As Integer, ByVal Row As Integer, Optional Quantity As Decimal = 1) As Boolean

        strAutoSearch = ""

        Dim strPart As String

        Try
            If Col = 1 Then

                strPart = flxBOM(Row, 1)
                flxBOM.Rows(Row).Clear(ClearFlags.Content)

                ' An empty code leaves the row cleared; the outer Finally still makes sure a blank
                ' row exists.
                If Len(strPart) = 0 Then Exit Function

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cnCommand As New SqlCommand
                    cnCommand.Connection = cn
                    cnCommand.CommandText = "SELECT strPartNumber, strDesc FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode) AND (intType = 1) AND (bitInactive = 0)"

                    cnCommand.Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
                    cnCommand.Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar

                    Using cnRead As SqlDataReader = cnCommand.ExecuteReader(CommandBehavior.SingleRow)
                        If cnRead.HasRows Then
                            cnRead.Read()
                            flxBOM(Row, 1) = CStr(cnRead.Item(0))
                            flxBOM(Row, 2) = CStr(cnRead.Item(1))
                            flxBOM(Row, 4) = Quantity
                            cnRead.Close()

                            ' Filled after the reader is closed. The typed text is passed as
                            ' entered, not the part number read back.
                            flxBOM(Row, 3) = FetchInvLocation(strPart)

                        Else
                            cnRead.Close()
                            Beep()
                            flxBOM.Rows(Row).Clear(ClearFlags.Content)
                            flxBOM.Select(Row, 1, True)

                            'simulate user has clicked the find button
                            Dim args As New RowColEventArgs(Row, Col)
                            strAutoSearch = strPart
                            ' Exit Function here still runs both Finally blocks, closing the
                            ' connection and keeping the blank entry row.
                            flxBOM_CellButtonClick(Nothing, args)
                            Exit Function
                        End If
                        cnRead.Close()
                    End Using
                Catch ex As Exception
                    flxBOM.Rows(Row).Clear(ClearFlags.Content)
                    flxBOM.Select(Row, 1, True)
                    ErrorDialog.Show(ex, Me)
                    Exit Function
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                ' After a successful match, the cursor moves to the location column of the current
                ' row.
                flxBOM.Select(flxBOM.Row, 3, True)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            flxBOM.Rows(Row).Clear(ClearFlags.Content)
            flxBOM.Select(Row, 1, True)
        Finally
            ' Runs on every path, including early exits, so the grid always ends with room for
            ' another component.
            ValidateGridAddNewIfNeededBOM()
        End Try

    End Function

    Private Sub btnFAdd_Click(sender As Object, e As EventArgs) Handles btnFAdd.Click

        Try
            ' The exception is thrown only to reach the local Catch, which shows the message and
            ' stops before the file dialog opens.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'open file dialog
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Dim existingItem As PL_AttachInvFilesOn
            Dim fileName As String

            ' This starting value is always replaced by one of the two branches below.
            existingItem = CType(1, PL_AttachInvFilesOn)

            If btnFEncryption.Checked Then
                existingItem = CType(0, PL_AttachInvFilesOn)
            Else
                ' Casts the combo position straight to the enum, so the order of the cboDocTypes
                ' items must match the PL_AttachInvFilesOn values.
                existingItem = CType(cboDocTypes.SelectedIndex, PL_AttachInvFilesOn)
            End If

            ' Every file picked in the multi-select dialog is stored with the same attachment
            ' type; the list is refreshed once after all are added.
            For Each fileName In Me.OpenFileDialog1.FileNames
                'copy files to database
                AddFile(fileName, existingItem)
            Next

            RefreshFiles()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub btnFExtract_Click(sender As Object, e As EventArgs) Handles btnFExtract.Click
        'get file from database to disk
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' Same password check as btnFAdd; it runs only after at least one file is selected.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = DialogResult.OK Then
            Dim str As String = ""

            For Each it As ListViewItem In lvwFiles.SelectedItems
                ' The target path is the chosen folder, a backslash and the list item's text, so
                ' each file keeps its listed name.
                str = fbdFolders.SelectedPath & "\" & it.Text
                ExtractFile(it.Text, str, False)
            Next
            RefreshFiles()
        End If

    End Sub

End Class
End Namespace
