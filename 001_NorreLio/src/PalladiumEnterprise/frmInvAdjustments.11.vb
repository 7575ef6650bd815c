' Validates and completes a row of the flxAdjustment grid after one of its cells is edited. Which
' work runs depends on the column that changed. Editing the part column looks the item up in SQL
' Server through the shared connection cn and fills the row's description, quantity, cost, serial,
' budget and branch-stock columns. Editing the quantity, cost, revaluation or total columns
' recomputes the cells that depend on them. Any exception clears the row and sends focus back to
' the part cell, and CalcTotals runs on every path once the form is not closing.
Imports vb = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports PalladiumControls
Imports C1.Win.C1FlexGrid
Imports Palladium.Entities
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "   Grid Rules"
    ''' <summary>
    ''' Col and Row give the edited cell. blnCancelAssign skips the serial/lot reconciliation,
    ''' blnSerialLot skips only its mismatch prompt, and blnImportIgnoreRules skips the availability
    ''' and serial checks on quantity edits. Nothing assigns the Boolean result.
    ''' </summary>
    Friend Overloads Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False, Optional ByVal blnImportIgnoreRules As Boolean = False) As Boolean
        ' strAutoSearch is reset on every edit and set again only when a part lookup is attempted.
        strAutoSearch = ""
        ' A form whose Tag is "Closing" skips all rules, including the CalcTotals call in the
        ' Finally block.
        If Me.Tag <> "Closing" Then
            Try
                'PART
                If Col = 1 Then
                    ' This exception is raised inside the outer Try, so it reaches the handler at
                    ' the end: an error dialog is shown and the row is cleared.
                    If blnUsingIRApprovals And AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition Then
                        Throw New Global.Palladium.Common.Helpers.ArgumentException("When Inventory Requisition Approvals is Enabled, Issue Requisitions are not allowed.")
                    End If
                    ' The typed text is read before the row is cleared, because the clear also
                    ' wipes column 1.
                    Dim strPart As String = flxAdjustment(Row, 1)
                    'Clear row
                    flxAdjustment.Rows(Row).Clear(ClearFlags.Content)
                    intRowID += 1
                    ' Column 19 stores the grid row index of this line.
                    flxAdjustment.Item(Row, 19) = Row 'rowID
                    ' An empty part leaves the cleared row blank. The Finally block still runs, so
                    ' CalcTotals is called a second time on exit.
                    If vb.Len(strPart) = 0 Then
                        Me.CalcTotals()
                        Exit Function
                    End If

                    Try
                        ' The connection is opened only if needed and is closed in the inner
                        ' Finally, whichever way the lookup ends.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim decLastCost As Decimal = 0
                        Dim strPartNumber As String = ""
                        strAutoSearch = strPart
                        Dim strInvSerialType As String = String.Empty
                        Dim cmd As SqlCommand

                        ' For inter-branch requests, the item must be active at the source
                        ' location (ext1, cboLocation), which supplies the max level.
                        ' Availability, on-hand and on-order come from the destination row (ext2,
                        ' cboToLoc). Reader ordinals: 0 part, 1 description, 2 last purchase
                        ' price, 3 buy-to-stock factor, 4 serial type flag, 5 method, 6 dimension
                        ' flag, 7 avail, 8 on hand, 9 on order, 10 max level.
                        If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchRequest Then
                            cmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0),ISNULL(tblInvSerialTypes.bitDimensionExist,0),ISNULL(ext2.decAvail,0) AS decAvail ,ISNULL(ext2.decOnHand,0) AS decOnHand ,ISNULL(ext2.decOnOrder,0) AS decOnOrder , " &
                                                               "ISNULL(ext1.decMaxLevel,0) AS decMaxLevel " &
                                                               " FROM tblInv INNER JOIN tblInvExt ext1 ON tblInv.strPartNumber = ext1.strPartNumber INNER JOIN tblInvExt ext2 ON tblInv.strPartNumber = ext2.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" &
                                                               " WHERE (tblInv.strPartNumber =  @SQPart OR tblInv.strBarCode =  @SQBarCode OR tblInv.strBarCode2 =  @SQBarCode) AND tblInv.intType = 1 AND tblInv.bitInactive = 0 AND ext1.bitInactive = 0 AND ext1.strLocName = @SQLocName AND ext2.strLocName = @SQToLocName", cn)
                        Else
                            ' Get Standard Information
                            If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition Then
                                If Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                                    ' With an employee entered, ordinal 7 is on hand and 8 is
                                    ' value. Budget fields come from a LEFT JOIN on that employee:
                                    ' frequency falls back to 5 and bitBudgetedItem is 0 when no
                                    ' budget row exists.
                                    cmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber,tblInv.strDesc,tblInv.decLastPPUnit,tblInv.decBuyToStock,tblInv.bitInvSerialType,ISNULL(tblInvSerialTypes.bitMethod, 0),ISNULL(tblInvSerialTypes.bitDimensionExist, 0),ISNULL(tblInvExt.decOnHand, 0) AS decOnHand,ISNULL(tblInvExt.decValue, 0) AS decValue,ISNULL(tblEmpItemBudgetDT.decBudgetQty, 0) AS decBudgetQty,ISNULL(tblEmpItemBudgetDT.intBudgetFrequency, 5) AS intBudgetFrequency,CASE WHEN tblEmpItemBudgetDT.intBudgetFrequency IS NULL THEN 0 ELSE 1 END AS bitBudgetedItem FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber LEFT JOIN tblEmpItemBudgetDT ON tblInv.strPartNumber = tblEmpItemBudgetDT.strPartNumber AND (tblEmpItemBudgetDT.strEmpNumber = @SQstrEmpNumber) LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", cn)
                                    cmd.Parameters.AddWithValue("@SQstrEmpNumber", txtEmpNumber.Text.ToString)
                                Else
                                    ' A requisition without an employee uses the same two-location
                                    ' query as inter-branch requests.
                                    cmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0),ISNULL(tblInvSerialTypes.bitDimensionExist,0),ISNULL(ext2.decAvail,0) AS decAvail ,ISNULL(ext2.decOnHand,0) AS decOnHand ,ISNULL(ext2.decOnOrder,0) AS decOnOrder , " &
                                                                    "ISNULL(ext1.decMaxLevel,0) AS decMaxLevel " &
                                                                    " FROM tblInv INNER JOIN tblInvExt ext1 ON tblInv.strPartNumber = ext1.strPartNumber INNER JOIN tblInvExt ext2 ON tblInv.strPartNumber = ext2.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" &
                                                                    " WHERE (tblInv.strPartNumber =  @SQPart OR tblInv.strBarCode =  @SQBarCode OR tblInv.strBarCode2 =  @SQBarCode) AND tblInv.intType = 1 AND tblInv.bitInactive = 0 AND ext1.bitInactive = 0 AND ext1.strLocName = @SQLocName AND ext2.strLocName = @SQToLocName", cn)
                                End If
                            Else
                                ' Every other document type reads from the source location only.
                                ' Ordinal 7 is avail, 8 on hand and 9 value.
                                cmd = New SqlClient.SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, tblInv.decBuyToStock, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.bitDimensionExist,0),ISNULL(tblInvExt.decAvail, 0) AS decAvail, ISNULL(tblInvExt.decOnHand,0) AS decOnHand, ISNULL(tblInvExt.decValue,0) as decValue " &
                                                                "FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                                                "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", cn)
                            End If

                        End If
                        ' The same text is bound to the part number and both barcode parameters,
                        ' so a scanned barcode matches as well as a typed part number.
                        cmd.Parameters.AddWithValue("@SQPart", strPart)
                        cmd.Parameters.AddWithValue("@SQBarCode", strPart)
                        cmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                        cmd.Parameters.AddWithValue("@SQToLocName", cboToLoc.Text)

                        ' SingleRow means only the first match is used if several parts share a
                        ' barcode.
                        Using dr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                            If dr.HasRows = True Then
                                If blnUsingIRApprovals = True Then
                                    cboApprovers.Enabled = True
                                End If
                                dr.Read()
                                ' The real part number from the database replaces the typed text,
                                ' so an entry made by barcode shows the part number in column 1.
                                strPartNumber = dr(0)
                                flxAdjustment(Row, 1) = strPartNumber

                                ' Columns 4 (quantity) and 18 start at 0 for revaluations and for
                                ' items with dimensions, and at 1 otherwise.
                                If (AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.StockAdjustment And optRevaluation.Checked) Then
                                    flxAdjustment(Row, 4) = CDec(0)
                                    flxAdjustment(Row, 18) = CDec(0)
                                Else
                                    If CBool(dr(6)) Then
                                        flxAdjustment(Row, 4) = CDec(0)
                                        flxAdjustment(Row, 18) = CDec(0)
                                    Else
                                        flxAdjustment(Row, 4) = CDec(1)
                                        flxAdjustment(Row, 18) = CDec(1)
                                    End If
                                End If

                                flxAdjustment(Row, 2) = CStr(dr(1))
                                If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchTransfer Or AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchRequest Then
                                    flxAdjustment(Row, 15) = False
                                Else
                                    ' Serial/lot tracking needs both a serial type and a method.
                                    ' It never applies to requisition or transfer order lines or revaluations.
                                    If CBool(dr(4)) And CBool(dr(5)) And optRevaluation.Checked = False Then
                                        ' Column 14 shows the assignment status, and column 15
                                        ' marks the line as needing serial/lot numbers.
                                        flxAdjustment(Row, 14) = "Unassigned"
                                        flxAdjustment(Row, 15) = CBool(dr(4))
                                    Else
                                        flxAdjustment(Row, 15) = False
                                    End If
                                End If
                                ' Unit cost is the last purchase price divided by the buy-to-stock
                                ' factor, rounded to 4 places. For example, 25 / 12 gives 2.0833.
                                ' A zero factor makes the Decimal division throw, which reaches
                                ' the outer handler and clears the row.
                                decLastCost = Decimal.Round(CDec(dr(2)) / CDec(dr(3)), 4)
                                flxAdjustment(Row, 17) = CBool(dr(6)) 'Dimension Exists
                                ' Line-level employee mode copies the header employee name onto
                                ' transfer and requisition lines.
                                If (AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchTransfer Or AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition) AndAlso blnEmpLineLevel = True Then
                                    flxAdjustment(Row, 23) = txtEmpName.Text
                                End If

                                ' Inter-branch requests show destination stock figures in columns
                                ' 24 to 27. Column 5 starts equal to the quantity.
                                If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchRequest Then
                                    flxAdjustment(Row, 25) = CDec(dr(7)) 'avail
                                    flxAdjustment(Row, 24) = CDec(dr(8)) 'OnHand
                                    flxAdjustment(Row, 27) = CDec(dr(9)) 'OnOrder
                                    flxAdjustment(Row, 26) = CDec(dr(10)) 'MaxLevel
                                    flxAdjustment(Row, 5) = flxAdjustment(Row, 4)
                                End If

                                ' Revaluation rows start with column 8 as on hand, 11 as current
                                ' value and 9 as unit value (value / on hand, so 500 / 20 = 25).
                                ' New unit value (10) and new value (12) start at 0, and the
                                ' difference (13) starts at the current value.
                                If (AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.StockAdjustment And optRevaluation.Checked) Then
                                    flxAdjustment(Row, 8) = CDec(dr(8))
                                    flxAdjustment(Row, 11) = CDec(dr("decValue"))
                                    If (CDec(dr(8)) <> 0) AndAlso (CDec(dr("decValue")) <> 0) Then
                                        flxAdjustment(Row, 9) = CDec(dr("decValue")) / CDec(dr(8))
                                    Else
                                        flxAdjustment(Row, 9) = CDbl(0)
                                    End If
                                    flxAdjustment(Row, 10) = CDec(0)
                                    flxAdjustment(Row, 12) = CDec(0)
                                    flxAdjustment(Row, 13) = CDec(dr("decValue"))
                                End If

                                ' Budget quantity, frequency and the budgeted flag exist only in
                                ' the employee requisition query, so they are read only on that
                                ' path.
                                If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition And Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                                    flxAdjustment(Row, 29) = CDec(dr("decBudgetQty")) 'Budget Quantity
                                    flxAdjustment(Row, 30) = CInt(dr("intBudgetFrequency")) 'Budget Frequency
                                    flxAdjustment(Row, 32) = CBool(dr("bitBudgetedItem"))
                                End If
                                flxAdjustment(Row, 35) = True
                                flxAdjustment(Row, 36) = True
                                ' The reader is closed here, before ApproveNonBudgetItems runs,
                                ' rather than waiting for End Using.
                                dr.Close()

                                If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition And Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                                    ApproveNonBudgetItems(Row)
                                End If
                            Else
                                ' When no match is found, the row is cleared, the part cell is
                                ' selected and the same handler as a cell-button click is invoked
                                ' with this row and column. Exit Function still disposes the
                                ' reader and closes the connection.
                                dr.Close()
                                Beep()
                                cboApprovers.Enabled = False
                                flxAdjustment.Rows(Row).Clear(ClearFlags.Content)
                                flxAdjustment.Select(Row, 1, True)
                                Dim arg As New RowColEventArgs(Row, Col)
                                flxAdjustment_CellButtonClick(Nothing, arg)
                                Exit Function
                            End If
                        End Using
                        ' Serial/lot data attached to the row belongs to the previous part, so it
                        ' is dropped.
                        flxAdjustment.Rows(Row).UserData = Nothing
                        ' Revaluations carry no unit cost. Other lines use average cost at the
                        ' source location, value / on hand rounded to 4 places (150 / 40 = 3.75),
                        ' and fall back to the last cost when on hand is 0.
                        If optRevaluation.Checked = True Then
                            flxAdjustment.Item(Row, 7) = CDec(0)
                        Else
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim cmdGetCurrentValue As New SqlClient.SqlCommand("SELECT decValue,decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                            cmdGetCurrentValue.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                            cmdGetCurrentValue.Parameters.AddWithValue("@SQLoc", cboLocation.Text).SqlDbType = SqlDbType.NVarChar

                            Using drGetCurrentValue As SqlDataReader = cmdGetCurrentValue.ExecuteReader(CommandBehavior.SingleRow)
                                ' A row is expected here, because the lookup above already
                                ' required a tblInvExt row for this part at cboLocation.
                                drGetCurrentValue.Read()
                                Dim decOnHand As Decimal = CDec(drGetCurrentValue(1))

                                If decOnHand = 0 Then
                                    flxAdjustment(Row, 7) = decLastCost
                                Else
                                    flxAdjustment(Row, 7) = Decimal.Round(CDec(drGetCurrentValue(0)) / decOnHand, 4)
                                End If
                                drGetCurrentValue.Close()
                            End Using

                            ' Column 13 briefly holds the unit cost. Because Col is 1, the final
                            ' step of this method replaces it with quantity × cost rounded to 2
                            ' places, so 1 × 3.75 gives 3.75.
                            flxAdjustment.Item(Row, 13) = CDec(flxAdjustment(Row, 7))
                        End If

                        Call getAllBinItems(flxAdjustment(Row, 1), cboLocation.Text, Row, "")
                        ' Bin entries with nothing on hand are removed from the shared list before
                        ' availability is checked.
                        listInvBinExtRowID.RemoveAll(Function(x) x.decOnHand = 0)
                        Call CheckQuantityAvailable(Row)
                        Call ValidateGridAddNewIfNeeded()

                        If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition And Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                            ' This re-enters the method as a quantity edit, so the over-budget
                            ' check runs for the new line. blnCancelAssign is True here, which
                            ' skips serial/lot reconciliation.
                            Call FlxAfterEdit(4, Row, True, False, False) 'Should Check Over BuDget
                        End If

                    Catch ee As Exception
                        ' Rethrowing passes the error to the outer handler, which shows the dialog
                        ' and clears the row after the connection is closed.
                        Throw ee
                    Finally
                        Try
                            ' Failures while closing the connection are ignored, so they cannot
                            ' hide the original result.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If

                'QUANTITY
                If Col = 4 Then
                    ' Quantity is not edited on revaluations. Exiting here still recalculates the
                    ' totals.
                    If optRevaluation.Checked = True Then Exit Function
                    ' A zero quantity is reset to 1 unless the item has dimensions, where 0 is
                    ' allowed.
                    If CDec(flxAdjustment.Item(Row, 4)) = 0 And Not CBool(flxAdjustment.Item(Row, 17)) Then flxAdjustment.Item(Row, 4) = CDec(1)
                    Dim decCostTotal As Decimal = CDec(CDec(flxAdjustment.Item(Row, 13)))
                    decCostTotal *= -1D
                    ' When the quantity's sign no longer matches the line total, the row's
                    ' serial/lot data is discarded. Column 13 is then recomputed on the next line
                    ' either way.
                    If CDec(flxAdjustment.Item(Row, 4)) < 0 And CDec(flxAdjustment.Item(Row, 13)) > 0 Then
                        flxAdjustment.Item(Row, 13) = decCostTotal
                        flxAdjustment.Rows(Row).UserData = Nothing
                    ElseIf CDec(flxAdjustment.Item(Row, 4)) > 0 And CDec(flxAdjustment.Item(Row, 13)) < 0 Then
                        flxAdjustment.Item(Row, 13) = decCostTotal
                        flxAdjustment.Rows(Row).UserData = Nothing
                    End If
                    ' The total is the unrounded quantity × unit cost, so 3 × 2.0833 gives 6.2499.
                    ' It is not rounded to 2 places, because the final rounding step skips column
                    ' 4.
                    flxAdjustment.Item(Row, 13) = CDec(flxAdjustment.Item(Row, 4)) * CDec(flxAdjustment.Item(Row, 7))
                    flxAdjustment.Item(Row, 4) = Decimal.Round(CDec(flxAdjustment.Item(Row, 4)), 4)
                    ' Column 28 holds the previously ordered quantity on an inter-branch request.
                    ' The change is applied to column 5 only if that column stays non-negative.
                    ' With 28 = 10 and 5 = 3, a new quantity of 5 gives 3 − 5 = −2, which triggers
                    ' the warning and restores 10. A new quantity of 8 gives 5 = 1 and 28 = 8.
                    If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchRequest And CDec(flxAdjustment(Row, 28)) > 0 Then
                        If CDec(flxAdjustment(Row, 4)) <> CDec(flxAdjustment(Row, 28)) Then
                            Dim decDiff = (CDec(flxAdjustment(Row, 4)) - CDec(flxAdjustment(Row, 28)))
                            If (CDec(flxAdjustment(Row, 5)) + decDiff) < 0 Then
                                ' A pending "Record" tag on btnRecord is cleared when the change
                                ' is rejected.
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Warning: The IBT Order quantity cannot be less than what has been Transferred.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                flxAdjustment(Row, 4) = Decimal.Round(CDec(flxAdjustment(Row, 28)), 2)
                            Else
                                flxAdjustment(Row, 28) = CDec(flxAdjustment(Row, 4))
                                flxAdjustment(Row, 5) += decDiff
                            End If
                        End If
                    End If

                    'Validations for Budget items
                    If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InventoryRequisition AndAlso Not String.IsNullOrWhiteSpace(txtEmpNumber.Text) Then
                        ' Only requisitions tied to an employee are checked against the budget.
                        ApproveOverBudgetItems(Row)
                    End If

                    ' Imports bypass the availability check and serial/lot reconciliation.
                    If blnImportIgnoreRules = False Then
                        Call CheckQuantityAvailable(Row)
                        If blnCancelAssign = False Then
                            If CBool(flxAdjustment(Row, 15)) = True Then
                                ' Row UserData holds the assigned serial/lot numbers. Their
                                ' quantities are summed and compared with the new quantity in
                                ' column Col, which is 4 here.
                                Dim clSN As clSerialNumbers = flxAdjustment.Rows(Row).UserData
                                If Not clSN Is Nothing Then
                                    Dim decSNQty As Decimal = 0
                                    For i As Integer = 1 To clSN.Count
                                        decSNQty += clSN.Item(i - 1).Quantity
                                    Next
                                    ' With assigned numbers, a changed quantity triggers a warning
                                    ' and a refresh of the numbers. A row with no numbers yet goes
                                    ' straight to the refresh.
                                    If blnSerialLot = False Then
                                        If decSNQty > 0 And CDec(flxAdjustment(Row, Col)) <> decSNQty Then
                                            If CDec(flxAdjustment(Row, Col)) > decSNQty Then
                                                MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            ElseIf CDec(flxAdjustment(Row, Col)) < decSNQty Then
                                                MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                            End If
                                            RefreshSerialNumbers(Row, 1)
                                        End If
                                    End If
                                Else
                                    RefreshSerialNumbers(Row, 1)
                                End If
                            End If
                        End If
                    End If
                    'QTY ORDERED
                    If AdjustmentType = Settings.mEnums.PL_AdjustmentDocType.InterBranchRequest Then
                        ' set qty transferred;
                        If blnAdjustment = False Then
                            ' Outside adjustment mode, and on lines whose column 0 is zero or
                            ' less, column 5 simply follows the quantity. This overwrites the
                            ' column 5 value set by the order check above.
                            flxAdjustment(Row, 5) = flxAdjustment(Row, 4)
                        ElseIf CInt(flxAdjustment(Row, 0)) <= 0D Then 'Original Document No Exists then Qty is locked to Transferred Qty
                            flxAdjustment(Row, 5) = flxAdjustment(Row, 4)
                        End If
                    End If
                End If

                If Col = 7 Then
                    ' Negative unit costs are made positive. Zero stays zero.
                    If CDec(flxAdjustment.Item(Row, 7)) <= 0 Then flxAdjustment.Item(Row, 7) = CDec(flxAdjustment.Item(Row, 7)) * -1D
                End If

                ' Editing the new unit value on a revaluation sets the new value to on hand × unit
                ' value, and the difference to new value − current value. For example, 20 × 30 =
                ' 600 and 600 − 500 = 100. A zero new value gives minus the current value. A zero
                ' on-hand leaves column 12 unchanged.
                If Col = 10 Then
                    If optRevaluation.Checked = False Then Exit Function
                    If flxAdjustment.Item(Row, 10) = CDec(0) Then
                        flxAdjustment.Item(Row, 12) = CDec(0)
                    ElseIf flxAdjustment.Item(Row, 8) <> 0 Then
                        flxAdjustment.Item(Row, 12) = CDec(flxAdjustment.Item(Row, 8) * flxAdjustment.Item(Row, 10))
                    End If
                    If flxAdjustment.Item(Row, 12) = CDec(0) Then
                        flxAdjustment.Item(Row, 13) = flxAdjustment.Item(Row, 11) * (-1)
                    Else
                        flxAdjustment.Item(Row, 13) = flxAdjustment.Item(Row, 12) - flxAdjustment.Item(Row, 11)
                    End If

                End If

                ' Editing the new value works in reverse: the difference is set first, then the
                ' unit value as new value / on hand (600 / 20 = 30) when on hand is not zero.
                If Col = 12 Then
                    If optRevaluation.Checked = False Then Exit Function
                    If flxAdjustment.Item(Row, 12) = CDec(0) Then
                        flxAdjustment.Item(Row, 13) = flxAdjustment.Item(Row, 11) * (-1)
                    Else
                        flxAdjustment.Item(Row, 13) = flxAdjustment.Item(Row, 12) - flxAdjustment.Item(Row, 11)
                    End If
                    If flxAdjustment.Item(Row, 12) = CDec(0) Then
                        flxAdjustment.Item(Row, 10) = CDec(0)
                    ElseIf flxAdjustment.Item(Row, 8) <> 0 Then
                        flxAdjustment.Item(Row, 10) = CDec(flxAdjustment.Item(Row, 12) / flxAdjustment.Item(Row, 8))
                    End If
                End If

                ' Editing the line total outside revaluation makes the quantity's sign follow the
                ' total. decCostTotal here holds the negated quantity.
                If Col = 13 Then
                    If optRevaluation.Checked = True Then Exit Function
                    Dim decCostTotal As Decimal = CDec(CDec(flxAdjustment.Item(Row, 4)))
                    decCostTotal *= -1D
                    If CDec(flxAdjustment.Item(Row, 4)) < 0 And CDec(flxAdjustment.Item(Row, 13)) > 0 Then
                        flxAdjustment.Item(Row, 4) = decCostTotal
                    ElseIf CDec(flxAdjustment.Item(Row, 4)) > 0 And CDec(flxAdjustment.Item(Row, 13)) < 0 Then
                        flxAdjustment.Item(Row, 4) = decCostTotal
                    End If
                    Try
                        ' The unit cost is total / quantity rounded to 4 places: −30 with quantity
                        ' −4 gives 7.5. A zero quantity makes the division throw, and the cost
                        ' becomes 0.
                        flxAdjustment.Item(Row, 7) = Decimal.Round(CDec(CDec(flxAdjustment.Item(Row, 13)) / CDec(flxAdjustment.Item(Row, 4))), 4)
                    Catch ex As Exception
                        flxAdjustment.Item(Row, 7) = CDec(0)
                    End Try
                End If

                ' For every column except quantity, the total is rebuilt as quantity × cost
                ' rounded to 2 places, so −4 × 7.5 gives −30. Revaluation rows keep the totals set
                ' by columns 10 and 12.
                If (Col <> 4 And Not optRevaluation.Checked) Then flxAdjustment.Item(Row, 13) = Decimal.Round(CDec(flxAdjustment.Item(Row, 4)) * CDec(flxAdjustment.Item(Row, 7)), 2)

            Catch dex As Exception
                ' Any failure, including an empty or non-numeric cell in a conversion, clears the
                ' whole row and selects the part cell so the user starts that line again.
                ErrorDialog.Show(dex, Me, False)
                flxAdjustment.Rows(Row).Clear(ClearFlags.Content)
                flxAdjustment.Select(Row, 1, True)

            Finally
                ' Totals are recalculated on every path, including each early Exit Function.
                Me.CalcTotals()
            End Try

        End If
    End Function

#End Region

End Class
End Namespace
