' Rebuilds a manufacture job's component grids (work centres, inventory, labour, machinery,
' overheads) from the stored bill-of-materials records of each ticked by-product, and lets the
' user add work centres through a picker dialog. The generate handler reads part number, revision
' date and location from each ticked by-product row. It runs one query per component type on the
' shared connection and appends the results, then replays each grid's after-edit routine and
' CalcManufactureQty to produce the estimate. Both handlers keep cboWorkCentre (descriptions) and
' cboWorkCentreSelected (codes) filled in the same order, so an index in one points at the same
' work centre in the other.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Regenerates all component grids from the BOMs of the by-products ticked in flxByProducts,
    ''' merging work centres shared by several BOMs into one row. On success the button is disabled;
    ''' on failure the form is cleared.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Try
            'Check Changes in Grid
            If flxWorkCentres.Rows.Count - 1 > 0 Then
                ' The prompt appears only when the work centre grid already has data rows beyond
                ' header row 0. Answering No empties every component grid and stops without
                ' regenerating. Answering Yes falls through, and the grids are cleared and rebuilt
                ' below.
                If MessageBox.Show("Bill Of Materials Exist." & ControlChars.CrLf & "All Work Centres and Components will be Regenerated." & ControlChars.CrLf & ControlChars.CrLf & "YES = Components will be Regenerated" & ControlChars.CrLf & "NO = Components will be Removed" & ControlChars.CrLf & ControlChars.CrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    ' Setting Rows.Count to 1 keeps only the fixed header row, discarding every
                    ' data row.
                    flxWorkCentres.Rows.Count = 1
                    flxInventory.Rows.Count = 1
                    flxLabour.Rows.Count = 1
                    flxMachinery.Rows.Count = 1
                    flxOverheads.Rows.Count = 1
                    ' Totals are recalculated so the summary matches the now-empty grids. The Exit
                    ' Sub still runs the Finally block, which restores redraw and closes the
                    ' connection, but skips the estimate loops after the Try.
                    CalcSummaryTotals()
                    Exit Sub
                End If
            End If

            scBottom.Enabled = True
            ' This flag is true only while rows are being loaded; it is reset after a successful
            ' load and in the Catch block.
            blnLoadComponent = True

            'Finish Editing Grid
            flxByProducts.FinishEditing()
            ' Any cell still being edited is committed before the grids are read or emptied, so a
            ' pending value does not survive into the rebuilt rows.
            flxWorkCentres.FinishEditing()
            flxInventory.FinishEditing()
            flxLabour.FinishEditing()
            flxMachinery.FinishEditing()
            flxOverheads.FinishEditing()

            'Delete Grid Rows
            flxWorkCentres.Rows.Count = 1
            flxInventory.Rows.Count = 1
            flxLabour.Rows.Count = 1
            flxMachinery.Rows.Count = 1
            flxOverheads.Rows.Count = 1
            'Clear Work Centre Combo
            cboWorkCentre.Items.Clear()
            ' Both combos are emptied together so they stay index-aligned while being refilled
            ' from the query results.
            cboWorkCentreSelected.Items.Clear()

            Dim IDs As List(Of String) = New List(Of String)

            'Open Connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            '*****
            'Work Centre(s)
            '*****
            For intRow As Integer = 1 To flxByProducts.Rows.Count - 1
                ' Column 10 of a by-product row is its tick box; unticked by-products contribute
                ' nothing to any grid.
                If CBool(flxByProducts(intRow, 10)) = True Then
                    ' Painting is suspended while rows are appended; the Finally block turns it
                    ' back on for all six grids, even after an exception.
                    flxWorkCentres.Redraw = False

                    ' Returns each operation of the BOM that matches the by-product's part number,
                    ' revision date and location, in operation order, as work centre code,
                    ' description and notes (null notes become an empty string).
                    Dim cmd As SqlCommand = New SqlCommand("SELECT tblManBOMOp.strWCCode, tblManWorkCentre.strDesc, ISNULL(tblManBOMOp.strNotes,'') FROM tblManBOM INNER JOIN tblManBOMOp ON tblManBOM.lngManBOMID = tblManBOMOp.lngManBOMID INNER JOIN tblManWorkCentre ON tblManBOMOp.strWCCode = tblManWorkCentre.strWCCode WHERE tblManBOM.strPartNumber = @SQPartNumber AND tblManBOM.dteRevDate = @SQRevDate AND tblManBOM.strLocation = @SQLocation ORDER BY tblManBOMOp.lngID", mSystemVariables.cn)
                    ' By-product columns 1, 3 and 4 supply the part number, revision date and
                    ' location. A non-date value in column 3 makes CDate throw, which ends in the
                    ' Catch block and ClearForm.
                    cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(intRow, 1)))
                    cmd.Parameters.AddWithValue("@SQRevDate", CDate(flxByProducts(intRow, 3)))
                    cmd.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(intRow, 4)))
                    ' Each reader is disposed before the next ExecuteReader on the same shared
                    ' connection.
                    Using sdr As SqlDataReader = cmd.ExecuteReader()
                        While sdr.Read()
                            ' Work centres are merged across BOMs by a case-insensitive code match
                            ' (CompareMethod.Text), so two by-products using the same centre share
                            ' one grid row.
                            Dim blnFoundMatch As Boolean = False
                            For intSearchRow As Integer = 1 To flxWorkCentres.Rows.Count - 1
                                If StrComp(CStr(flxWorkCentres(intSearchRow, 1)), CStr(sdr(0)), CompareMethod.Text) = 0 Then
                                    ' Empty existing notes are replaced. Otherwise the new notes
                                    ' are appended after ": ", for example "Trim" plus "Sand"
                                    ' gives "Trim: Sand", and "Trim" plus an empty note gives
                                    ' "Trim: ".
                                    If CStr(flxWorkCentres(intSearchRow, 3)).Length = 0 Then
                                        flxWorkCentres(intSearchRow, 3) = CStr(sdr(2))
                                    Else
                                        flxWorkCentres(intSearchRow, 3) = flxWorkCentres(intSearchRow, 3) + ": " + CStr(sdr(2))
                                    End If
                                    blnFoundMatch = True
                                    Exit For
                                End If
                            Next
                            If blnFoundMatch = False Then
                                ' The description goes into the visible combo and the code into
                                ' the hidden one at the same index; that pairing is what the
                                ' selection lookup after the loop relies on.
                                cboWorkCentre.Items.Add(CStr(sdr(1)))
                                cboWorkCentreSelected.Items.Add(CStr(sdr(0)))

                                ' Work centre columns are 1 code, 2 description and 3 notes.
                                Dim dr As Row = flxWorkCentres.Rows.Add()
                                dr(1) = CStr(sdr(0))
                                dr(2) = CStr(sdr(1))
                                dr(3) = CStr(sdr(2))
                            End If
                        End While
                        sdr.Close()
                    End Using

                    '*****
                    'Component Inventory
                    '*****
                    flxInventory.Redraw = False
                    ' Column 8 is a computed fallback location. For an item of type 5 it is the
                    ' user's default location. When tblUsers has no rows, it is the item's
                    ' location flagged bitDefault. When the item's record at the user's default
                    ' location is inactive, it is again the bitDefault location. Otherwise it is
                    ' the user's default location as found in tblInvExt. It is an empty string for
                    ' inactive items or when nothing matches. Column 7 is the inactive flag of the
                    ' component's own stored location, and parts with bitOtherCmp set are
                    ' excluded.
                    Dim cmd1 As SqlCommand = New SqlCommand("SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblInv.strStockUnit, tblManBOMCompInv.decQty AS decQty, tblManBOMCompInv.strWCCode, ISNULL(tblManBOM.strPartNumber,''), tblManBOMCompInv.strLocation, tblInvExt.bitInactive, ISNULL((SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = tblManBOMCompInv.strPartNumber) AND (INV.bitInactive = 0)),'') FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblManBOMCompInv.strLocation = tblInvExt.strLocName WHERE tblManBOM.strPartNumber = @SQPartNumber AND tblManBOM.dteRevDate = @SQRevDate AND tblManBOM.strLocation = @SQLocation AND tblInv.bitOtherCmp = 0 ORDER BY tblManBOM.strPartNumber, tblManBOMCompInv.intLineNo", mSystemVariables.cn)
                    cmd1.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(intRow, 1)))
                    cmd1.Parameters.AddWithValue("@SQRevDate", CDate(flxByProducts(intRow, 3)))
                    cmd1.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(intRow, 4)))
                    ' The same default location name is used both for the type-5 case and for the
                    ' join that finds the item's record at the user's default location.
                    cmd1.Parameters.AddWithValue("@SQDefLocName", mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
                    Using dr As SqlDataReader = cmd1.ExecuteReader
                        While dr.Read
                            'Add Row
                            Dim rowNew As Row = flxInventory.Rows.Add

                            'ByProduct
                            rowNew(1) = CStr(dr(5))
                            'Part Number
                            rowNew(2) = CStr(dr(0))
                            'Description
                            rowNew(3) = CStr(dr(1))
                            'Location
                            If CBool(dr(7)) = True Then
                                ' When the stored location is inactive, the user is warned once
                                ' per row and column 4 takes the computed fallback from column 8,
                                ' which may be an empty string.
                                MessageBox.Show(String.Format("Component ({0}) contains an Inactive Location ({1}), and will be changed to the Default Location ({2}).", CStr(dr(0)), CStr(dr(6)), CStr(dr(8))), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                rowNew(4) = CStr(dr(8))
                            Else
                                'Set Component Default Location, if not provided.
                                If CStr(dr(5)).Length > 0 Then
                                    ' With an active location, the stored component location is
                                    ' used when the BOM part number (null mapped to empty) is
                                    ' non-empty; otherwise the current user's default inventory
                                    ' location is used.
                                    rowNew(4) = CStr(dr(6))
                                Else
                                    rowNew(4) = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
                                End If
                            End If
                            'Unit
                            rowNew(5) = CStr(dr(2))
                            'Quantity
                            rowNew(6) = CDec(dr(3))
                            'Work Centre
                            rowNew(7) = CStr(dr(4))
                        End While
                        dr.Close()
                    End Using
                    '*****
                    'Component Labour
                    '*****
                    flxLabour.Redraw = False
                    ' Labour lines for the same BOM come back in line order, with code,
                    ' description, variable, set-up and break-down hours and rates, work centre
                    ' and BOM part number.
                    Dim cmd2 As SqlCommand = New SqlCommand("SELECT tblManBOMCompLab.strLabCode, tblManLabour.strDesc, tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate, tblManBOMCompLab.strWCCode, ISNULL(tblManBOM.strPartNumber,'') FROM tblManBOM INNER JOIN tblManBOMCompLab ON tblManBOM.lngManBOMID = tblManBOMCompLab.lngManBOMID INNER JOIN tblManLabour ON tblManBOMCompLab.strLabCode = tblManLabour.strLabCode WHERE tblManBOM.strPartNumber = @SQPartNumber AND tblManBOM.dteRevDate = @SQRevDate AND tblManBOM.strLocation = @SQLocation ORDER BY tblManBOM.strPartNumber, tblManBOMCompLab.intLineNo", mSystemVariables.cn)
                    cmd2.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(intRow, 1)))
                    cmd2.Parameters.AddWithValue("@SQRevDate", CDate(flxByProducts(intRow, 3)))
                    cmd2.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(intRow, 4)))
                    Using dr As SqlDataReader = cmd2.ExecuteReader()
                        While dr.Read()
                            'Add Row
                            Dim rowNew As Row = flxLabour.Rows.Add

                            'ByProduct
                            rowNew(1) = CStr(dr(9))
                            'Labour Code
                            rowNew(2) = CStr(dr(0))
                            'Description
                            rowNew(3) = CStr(dr(1))
                            'VarHours
                            rowNew(4) = CDec(dr(2))
                            'VarRate
                            rowNew(5) = 1D
                            ' Column 5 is always seeded with 1 and the BOM variable rate goes into
                            ' column 6. Set-up hours and rate go into 7–8, break-down hours and
                            ' rate into 9–10, and the work centre into 11.
                            rowNew(6) = CDec(dr(3))
                            'Set-Up Hours
                            rowNew(7) = CDec(dr(4))
                            'Set-Up Rate
                            rowNew(8) = CDec(dr(5))
                            'Break-Down Hours
                            rowNew(9) = CDec(dr(6))
                            'Break-Down Rate
                            rowNew(10) = CDec(dr(7))
                            'Work Centre
                            rowNew(11) = CStr(dr(8))
                        End While
                        dr.Close()
                    End Using

                    '*****
                    'Component Machinery
                    '*****
                    flxMachinery.Redraw = False
                    ' Machinery lines use the same query shape and the same grid column layout as
                    ' labour, keyed by machine code instead of labour code.
                    Dim cmd3 As SqlCommand = New SqlCommand("SELECT tblManBOMCompMach.strMachCode, tblManMachinery.strDesc, tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate, tblManBOMCompMach.strWCCode, ISNULL(tblManBOM.strPartNumber,'') FROM tblManBOM INNER JOIN tblManBOMCompMach ON tblManBOM.lngManBOMID = tblManBOMCompMach.lngManBOMID INNER JOIN tblManMachinery ON tblManBOMCompMach.strMachCode = tblManMachinery.strMachCode WHERE tblManBOM.strPartNumber = @SQPartNumber AND tblManBOM.dteRevDate = @SQRevDate AND tblManBOM.strLocation = @SQLocation ORDER BY tblManBOM.strPartNumber, tblManBOMCompMach.intLineNo", mSystemVariables.cn)
                    cmd3.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(intRow, 1)))
                    cmd3.Parameters.AddWithValue("@SQRevDate", CDate(flxByProducts(intRow, 3)))
                    cmd3.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(intRow, 4)))
                    Using dr As SqlDataReader = cmd3.ExecuteReader()
                        While dr.Read()
                            'Add Row
                            Dim rowNew As Row = flxMachinery.Rows.Add

                            'ByProduct
                            rowNew(1) = CStr(dr(9))
                            'Machine Code
                            rowNew(2) = CStr(dr(0))
                            'Description
                            rowNew(3) = CStr(dr(1))
                            'VarHours
                            rowNew(4) = CDec(dr(2))
                            'VarRate
                            rowNew(5) = 1D
                            rowNew(6) = CDec(dr(3))
                            'Set-Up Hours
                            rowNew(7) = CDec(dr(4))
                            'Set-Up Rate
                            rowNew(8) = CDec(dr(5))
                            'Break-Down Hours
                            rowNew(9) = CDec(dr(6))
                            'Break-Down Rate
                            rowNew(10) = CDec(dr(7))
                            'Work Centre
                            rowNew(11) = CStr(dr(8))
                        End While
                        dr.Close()
                    End Using

                    '*****
                    'Component GL Overheads
                    '*****
                    flxOverheads.Redraw = False
                    ' The LEFT JOIN keeps overhead lines that have no cost centre; their centre
                    ' columns come back null and are handled below.
                    Dim cmd4 As SqlCommand = New SqlCommand("SELECT tblManBOMCompOverhead.intGLNumber, tblAccounts.strDesc, tblManBOMCompOverhead.intDept, tblManBOMCompOverhead.uidCenterID, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblManBOMCompOverhead.decAmount, tblManBOMCompOverhead.strWCCode, ISNULL(tblManBOM.strPartNumber,'') FROM tblManBOM INNER JOIN tblManBOMCompOverhead ON tblManBOM.lngManBOMID = tblManBOMCompOverhead.lngManBOMID INNER JOIN tblAccounts ON tblManBOMCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblCenters ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID WHERE tblManBOM.strPartNumber = @SQPartNumber AND tblManBOM.dteRevDate = @SQRevDate AND tblManBOM.strLocation = @SQLocation ORDER BY tblManBOM.strPartNumber, tblManBOMCompOverhead.intLineNo", mSystemVariables.cn)
                    cmd4.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(intRow, 1)))
                    cmd4.Parameters.AddWithValue("@SQRevDate", CDate(flxByProducts(intRow, 3)))
                    cmd4.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(intRow, 4)))
                    Using dr As SqlDataReader = cmd4.ExecuteReader()
                        While dr.Read()
                            'Add Row
                            Dim rowNew As Row = flxOverheads.Rows.Add

                            'ByProduct
                            rowNew(1) = CStr(dr(11))
                            'GL Number
                            If dr.IsDBNull(2) Then
                                ' A null department leaves the raw GL number. Otherwise the number
                                ' and department are passed to GetAccountNumberForDisplay for the
                                ' displayed value.
                                rowNew(2) = CStr(dr(0))
                            Else
                                rowNew(2) = mSysFunctions.GetAccountNumberForDisplay(CStr(dr(0)), CInt(dr(2)))
                            End If

                            'GL Desc
                            rowNew(3) = CStr(dr(1))
                            'Amount
                            rowNew(5) = CDec(dr(9))
                            'Work Centre
                            rowNew(6) = CStr(dr(10))

                            ' The centre path is built from strLvl1 plus each non-null lower
                            ' level, joined by backslashes. For example, "North", "Sales", null,
                            ' "East" gives "North\Sales\East". Without a centre, column 4 stays
                            ' empty and column 7 is left unset.
                            Dim strCenterFullPath As String = ""
                            If dr.IsDBNull(3) = False Then
                                ' Column 7 keeps the raw centre ID, while column 4 shows the
                                ' readable path.
                                rowNew(7) = dr(3)
                                strCenterFullPath = CStr(dr(4))

                                'Add Center Stages
                                For intIndex As Integer = 5 To 8
                                    If dr.IsDBNull(intIndex) = False Then
                                        strCenterFullPath = strCenterFullPath + "\" + CStr(dr(intIndex))
                                    End If
                                Next
                            End If

                            rowNew(4) = strCenterFullPath

                        End While
                        dr.Close()
                    End Using

                End If

            Next

            ' After loading, the first grid row's work centre is selected. Its code is found in
            ' the hidden code combo, and that index is applied to the description combo; a code
            ' not found gives -1 and no selection.
            If flxWorkCentres.Rows.Count > 1 Then
                cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(CStr(flxWorkCentres(1, 1)))
            End If

            'Set Load = False
            blnLoadComponent = False

            ' The button is disabled only after a load that raised no exception.
            btnGenerate.Enabled = False

            SetFocusOnGrids(flxByProducts, True)
            SetFocusOnGrids(flxWorkCentres, True)
            SetFocusOnGrids(flxInventory, True)

        Catch ex As Exception
            ' On any failure the error is shown, the load flag is reset and the form is cleared.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            blnLoadComponent = False
            ClearForm(True)
        Finally

            ' Redraw is restored on every grid here, so an exception or an early Exit Sub cannot
            ' leave a grid frozen.
            flxByProducts.Redraw = True
            flxWorkCentres.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True

            'Close Connection
            Try
                ' Closing sits in its own Try with an empty Catch, so a failure while closing
                ' cannot raise an exception out of the Finally block.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try

        'Calculate and Show Estimate
        For intRow As Integer = flxInventory.Rows.Count - 1 To 1 Step -1
            ' The estimate is rebuilt by passing every loaded row through its grid's after-edit
            ' routine. Inventory runs from the last row up to row 1, so a row removed during a
            ' call would not shift the rows still to be visited.
            FlxAfterEdit_Inventory(4, intRow, False, False, False)
        Next

        For intRow As Integer = 1 To flxLabour.Rows.Count - 1
            FlxAfterEdit_Labour(4, intRow, False)
        Next

        For intRow As Integer = 1 To flxMachinery.Rows.Count - 1
            FlxAfterEdit_Machinery(4, intRow, False)
        Next

        For intRow As Integer = 1 To flxOverheads.Rows.Count - 1
            FlxAfterEdit_Overhead(5, intRow, False)
        Next

        ' Manufacture quantity is recalculated last, after every component row has been processed.
        CalcManufactureQty()
    End Sub

    ''' <summary>
    ''' Adds work centres chosen in a picker that is given the codes already present. Duplicates are
    ''' skipped, the combos are rebuilt from the grid, and the earlier combo selection is restored
    ''' where possible.
    ''' </summary>
    Private Sub btnWorkCentreAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkCentreAdd.Click
        Try
            flxWorkCentres.FinishEditing()

            Dim IDs As List(Of String) = New List(Of String)

            For intRow As Integer = 1 To flxWorkCentres.Rows.Count - 1
                ' The current codes are handed to the picker as the list of existing work centres.
                IDs.Add(CStr(flxWorkCentres(intRow, 1)))
            Next

            Dim frmPick As New frmManufacturePicker(frmManufacturePicker.TypeToFind.WorkCentre, IDs)

            Dim dlgPick As DialogResult = frmPick.ShowDialog(Me)

            ' Cancelling exits without changes, and the Exit Sub also skips the focus call at the
            ' end.
            If dlgPick <> Windows.Forms.DialogResult.OK Then Exit Sub

            'Check for Duplicate Work Centres
            For intRow As Integer = 1 To frmPick.flxPicker.Rows.Count - 1
                ' In the picker grid, column 0 is the tick box, column 1 the code and column 2 the
                ' description.
                If CBool(frmPick.flxPicker(intRow, 0)) = True Then
                    Dim blnFound As Boolean = False
                    For intCount As Integer = 1 To flxWorkCentres.Rows.Count - 1
                        ' The duplicate check is case-insensitive, so "wc1" is not added when
                        ' "WC1" already exists.
                        If StrComp(CStr(flxWorkCentres(intCount, 1)), CStr(frmPick.flxPicker(intRow, 1)), CompareMethod.Text) = 0 Then
                            blnFound = True
                            Exit For
                        End If
                    Next

                    If blnFound = False Then
                        Dim rowNew As Row = flxWorkCentres.Rows.Add()
                        rowNew(1) = CStr(frmPick.flxPicker(intRow, 1))
                        rowNew(2) = CStr(frmPick.flxPicker(intRow, 2))
                        ' New work centres start with empty notes, matching the empty-notes case
                        ' that generation replaces rather than appends to.
                        rowNew(3) = ""
                    End If
                End If
            Next

            ' The lower panel is enabled only while at least one work centre exists.
            If flxWorkCentres.Rows.Count - 1 > 0 Then
                scBottom.Panel2.Enabled = True
            Else
                scBottom.Panel2.Enabled = False
            End If

            ' The selected description is kept so the selection can be restored after the combos
            ' are rebuilt.
            Dim strWorkCentre As String = cboWorkCentre.Text

            cboWorkCentre.Items.Clear()
            cboWorkCentreSelected.Items.Clear()

            ' Both combos are refilled from the grid in row order, keeping description and code at
            ' the same index.
            For intRow As Integer = 1 To flxWorkCentres.Rows.Count - 1
                cboWorkCentre.Items.Add(CStr(flxWorkCentres(intRow, 2)))
                cboWorkCentreSelected.Items.Add(CStr(flxWorkCentres(intRow, 1)))
            Next

            If strWorkCentre.Length = 0 Then
                Try
                    ' With no earlier selection, the first row's code is looked up. When the grid
                    ' has only its header row, reading row 1 throws, and the Catch block leaves
                    ' nothing selected.
                    cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(CStr(flxWorkCentres(1, 1)))
                Catch
                    cboWorkCentre.SelectedIndex = -1
                End Try
            Else
                ' The earlier selection is restored by exact description text; it gives -1 when
                ' not found, and the first match when descriptions repeat.
                cboWorkCentre.SelectedIndex = cboWorkCentre.FindStringExact(strWorkCentre)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

        SetFocusOnGrids(flxWorkCentres, True)
    End Sub

End Class
End Namespace
