' Loads one manufacturing job's planned components for a single work centre into four grids
' (inventory, labour, machinery and overheads), plus a part-number grid when a scale read is
' active. Each grid row pairs the job's planned figures with what has already been posted against
' it, net of returns, summed across every WIP document for the same job and work centre. Control
' first settles which work centre to use, then fills each grid from its own grouped query. Only
' after all inventory rows exist does it run the bin and availability helpers for each row, keyed
' by a running row id. The work it does is bracketed by the blnLoadComponent flag, the shared
' connection cn and the bin-extension lists, which it resets at the start.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Load Components"

    ''' <summary>
    ''' When WorkCentre is empty, the job header's own work centre is used; otherwise the given code
    ''' is checked against the job's operations. Every grid is cleared down to its header row before
    ''' reloading, so calling this again for another job or work centre replaces the earlier
    ''' contents rather than appending to them.
    ''' </summary>
    Private Sub LoadJobComponents(ByVal DocNumber As String, Optional ByVal WorkCentre As String = "")
        Try
            ' Stays True for the whole load and is set back to False both on success and in the
            ' error handler, so code that checks it can tell a load is in progress.
            blnLoadComponent = True
            ' Both bin-extension lists are emptied here because the per-row helpers below rebuild
            ' them from row ids that restart at 1, and stale entries from an earlier load would
            ' otherwise share those ids.
            listInvBinExt.Clear()
            listInvBinExtRowId.Clear()
            ' The connection is only opened when it is not already open, and the Finally block
            ' closes it again whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdPart As SqlClient.SqlCommand
            Dim rowPart As C1.Win.C1FlexGrid.Row

            ' The part-number grid is only refreshed when a scale read is active; otherwise it
            ' keeps whatever it held.
            If blnScaleRead Then
                flxPartNum.Rows.Count = 1
                flxPartNum.Redraw = False
                ' This lookup is keyed on the job number text box, not on the DocNumber argument
                ' that every other query here uses.
                cmdPart = New SqlClient.SqlCommand("SELECT strPartNumber FROM tblManJobByProd WHERE strJBDocID = @SQJBDocID", cn)
                cmdPart.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                Using drPart As SqlClient.SqlDataReader = cmdPart.ExecuteReader()
                    While drPart.Read = True
                        rowPart = flxPartNum.Rows.Add
                        rowPart.Item(0) = CStr(drPart.Item(0))
                    End While
                    drPart.Close()
                End Using
            End If

            ' An empty WorkCentre means none was chosen, so the job's header work centre is taken
            ' and is counted as existing without any check.
            If WorkCentre.Length = 0 Then
                blnWorkCentreExists = True
                Dim strWorkCentre As String
                Dim cmdWorkCentre As New SqlClient.SqlCommand("SELECT strWCCode FROM tblManJob WHERE strJBDocID = @SQJBDocID", cn)
                cmdWorkCentre.Parameters.AddWithValue("@SQJBDocID", DocNumber)
                ' ExecuteScalar returns the first column of the first row, so only one work centre
                ' code is taken from the job header.
                strWorkCentre = CStr(cmdWorkCentre.ExecuteScalar())
                cboWorkCentre.Items.Add(strWorkCentre)
                ' Selecting index 0 and then reading the combo text is how the chosen code is
                ' copied into WorkCentre, which every component query below filters on.
                cboWorkCentre.SelectedIndex = 0
                WorkCentre = cboWorkCentre.Text
            Else
                ' A supplied work centre counts as valid only if at least one job operation row
                ' has that code. A count of zero clears the flag, but loading still goes ahead, so
                ' the grids simply come back empty when nothing matches.
                Dim cmdCheckWorkCentre As New SqlClient.SqlCommand("SELECT COUNT(lngID) FROM tblManJobOp WHERE strJBDocID = @SQJBDocID AND strWCCode = @SQWCCode", cn)
                cmdCheckWorkCentre.Parameters.AddWithValue("@SQJBDocID", DocNumber)
                cmdCheckWorkCentre.Parameters.AddWithValue("@SQWCCode", WorkCentre)
                If CInt(cmdCheckWorkCentre.ExecuteScalar) = 0 Then
                    blnWorkCentreExists = False
                Else
                    blnWorkCentreExists = True
                End If
            End If

            Dim cmdInv As SqlClient.SqlCommand
            Dim rowInv As C1.Win.C1FlexGrid.Row

            Dim cmdLab As SqlClient.SqlCommand
            Dim rowLab As C1.Win.C1FlexGrid.Row

            Dim cmdMach As SqlClient.SqlCommand
            Dim rowMach As C1.Win.C1FlexGrid.Row

            Dim cmdOver As SqlClient.SqlCommand
            Dim rowOver As C1.Win.C1FlexGrid.Row

            'Load components used
            flxInventory.Rows.Count = 1
            ' intRowId numbers the inventory rows 1, 2, 3 in load order. That number, stored in
            ' column 17, is the key the bin helpers use, not the job line number in column 0.
            intRowId = 0
            ' Redraw is switched off while rows are added, to avoid repainting each row, and is
            ' switched back on in the Finally block even if the load fails.
            flxInventory.Redraw = False

            ' The query gives one row per job inventory line. The LEFT JOINs to the WIP header and
            ' WIP lines let lines with nothing posted still appear, with ISNULL turning their sums
            ' into 0. Posted quantity is net of returns across all WIP documents: if two documents
            ' posted 10 and 4 and one returned 3, column 5 is 10 + 4 - 3 = 11. Posted amount is
            ' the sum of posted amounts only, with returns not deducted.
            cmdInv = New SqlClient.SqlCommand("SELECT tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.strLocation, tblManJobCompInv.decManQty, " &
                                              "ISNULL(SUM(tblManWIPCompInv.decPostQty),0) - ISNULL(SUM(tblManWIPCompInv.decReturnQty),0) AS decPostQty, " &
                                              "tblManJobCompInv.decManAmount, ISNULL(SUM(tblManWIPCompInv.decPostAmount),0) AS decPostAmount, tblInv.bitInvSerialType, tblInv.strStockUnit, tblManJobCompInv.strBOMNumber, " &
                                              "ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.bitDimensionExist,0) FROM tblManJobCompInv INNER JOIN tblInv " &
                                              "ON tblManJobCompInv.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                              "LEFT JOIN tblManWIP ON tblManJobCompInv.strJBDocID = tblManWIP.strJBDocID " &
                                              "AND tblManJobCompInv.strWCCode = tblManWIP.strWCCode " &
                                              "LEFT JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " &
                                              "AND tblManJobCompInv.intLineNo = tblManWIPCompInv.intLineNo " &
                                              "WHERE tblManJobCompInv.strJBDocID = @SQJBDocID AND tblManJobCompInv.strWCCode = @SQWCCode " &
                                              "GROUP BY tblManJobCompInv.intLineNo, tblManJobCompInv.strPartNumber, tblManJobCompInv.strDesc, tblManJobCompInv.strLocation, " &
                                              "tblManJobCompInv.decManQty, tblManJobCompInv.decManAmount, tblInv.bitInvSerialType, tblInv.strStockUnit, tblManJobCompInv.strBOMNumber, " &
                                              "tblInvSerialTypes.bitMethod, tblInvSerialTypes.bitDimensionExist " &
                                              "ORDER BY tblManJobCompInv.intLineNo", cn)
            cmdInv.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdInv.Parameters.AddWithValue("@SQWCCode", WorkCentre)
            ' Each reader is closed before the next command runs on the same connection, because a
            ' SqlConnection allows only one open reader at a time unless multiple active result
            ' sets are enabled.
            Using drInv As SqlClient.SqlDataReader = cmdInv.ExecuteReader()

                While drInv.Read = True
                    rowInv = flxInventory.Rows.Add
                    intRowId += 1
                    ' For example, the third row read gets row id 3 whatever its line number is,
                    ' which keeps the id unique even if two lines share a part.
                    rowInv.Item(17) = intRowId
                    rowInv.Item(0) = CInt(drInv.Item(0))
                    ' Reader columns are placed in grid order rather than query order: reader
                    ' column 10 (BOM number) goes to grid column 1, ahead of the part number.
                    rowInv.Item(1) = CStr(drInv.Item(10))
                    rowInv.Item(2) = CStr(drInv.Item(1))
                    rowInv.Item(3) = CStr(drInv.Item(2))
                    rowInv.Item(4) = CStr(drInv.Item(3))
                    ' The location is stored twice, so column 4 can be changed later while column
                    ' 20 keeps the location loaded from the job.
                    rowInv.Item(20) = CStr(drInv.Item(3)) 'Central Store
                    rowInv.Item(5) = CStr(drInv.Item(9))
                    rowInv.Item(6) = CDec(drInv.Item(4))
                    ' Grid column 7 holds the net posted quantity from the query, and columns 8,
                    ' 9, 12 and 19 start at zero for values that are filled in later.
                    rowInv.Item(7) = CDec(drInv.Item(5))
                    rowInv.Item(8) = 0D
                    rowInv.Item(9) = 0D
                    rowInv.Item(19) = 0D 'qty available
                    rowInv.Item(10) = CDec(drInv.Item(6))
                    rowInv.Item(11) = CDec(drInv.Item(7))
                    rowInv.Item(12) = 0D
                    ' Serial-tracked parts start with their serial column set to "Unassigned" and
                    ' column 15 set to True. Other parts only get column 15 set to False, so
                    ' column 14 stays empty.
                    If CBool(drInv.Item(8)) Then
                        rowInv.Item(14) = "Unassigned"
                        rowInv.Item(15) = CBool(drInv.Item(8))
                    Else
                        rowInv.Item(15) = False
                    End If
                    ' Reader column 12 is the serial type's dimension flag, which ISNULL turns
                    ' into 0 (False) when the part has no serial type row.
                    rowInv.Item(16) = CBool(drInv.Item(12))
                End While
                drInv.Close()
            End Using

            ' The loop starts at 1 to skip the header row and runs after the reader is disposed,
            ' so the helpers work from the finished grid and its row ids.
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                ' Bin items are looked up per row from the part number in column 2 and the
                ' location in column 4, and are tied to the row by the row id in column 17.
                getAllBinItems(CStr(flxInventory.Item(i, 2)), CStr(flxInventory.Item(i, 4)), CInt(flxInventory.Item(i, 17)), "")
                ' Availability is checked only after that row's bin items are loaded, so for each
                ' row this call has to stay after getAllBinItems.
                CheckQuantityAvailable(CInt(flxInventory.Item(i, 17)))
            Next

            'Load labour amount
            flxLabour.Rows.Count = 1
            ' The labour grid is handled the same way: reset to its header row and redraw turned
            ' off until the Finally block.
            flxLabour.Redraw = False

            ' Each of the three hour types is posted net of returns: for example, 8 variable hours
            ' posted and 2 returned give 6 in column 10. The posted labour cost (reader column 13)
            ' is a plain sum of posted amounts, and the BOM number comes last in the select list
            ' as reader column 14.
            cmdLab = New SqlClient.SqlCommand("SELECT tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, " &
                                              "ISNULL(SUM(tblManWIPCompLab.decPostVariableHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnVariableHours),0) AS decPostVariableHours, " &
                                              "ISNULL(SUM(tblManWIPCompLab.decPostSetupHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnSetupHours),0) AS decPostSetupHours, " &
                                              "ISNULL(SUM(tblManWIPCompLab.decPostBreakdownHours),0) - ISNULL(SUM(tblManWIPCompLab.decReturnBreakdownHours),0) AS decPostBreakdownHours, tblManJobCompLab.decManAmount, " &
                                              "ISNULL(SUM(tblManWIPCompLab.decPostAmount),0), tblManJobCompLab.strBOMNumber FROM tblManJobCompLab INNER JOIN tblManLabour ON tblManJobCompLab.strLabCode = tblManLabour.strLabCode " &
                                              "LEFT JOIN tblManWIP ON tblManJobCompLab.strJBDocID = tblManWIP.strJBDocID " &
                                              "AND tblManJobCompLab.strWCCode = tblManWIP.strWCCode " &
                                              "LEFT JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID " &
                                              "AND tblManJobCompLab.intLineNo = tblManWIPCompLab.intLineNo " &
                                              "WHERE tblManJobCompLab.strJBDocID = @SQJBDocID AND tblManJobCompLab.strWCCode = @SQWCCode " &
                                              "GROUP BY tblManJobCompLab.intLineNo, tblManJobCompLab.strLabCode, tblManLabour.strDesc, tblManJobCompLab.decManVariableHours, tblManJobCompLab.decVariableRate, " &
                                              "tblManJobCompLab.decSetupHours, tblManJobCompLab.decSetupRate, tblManJobCompLab.decBreakdownHours, tblManJobCompLab.decBreakdownRate, " &
                                              "tblManJobCompLab.decManAmount, tblManJobCompLab.strBOMNumber ORDER BY tblManJobCompLab.intLineNo", cn)
            cmdLab.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdLab.Parameters.AddWithValue("@SQWCCode", WorkCentre)
            Using drLab As SqlClient.SqlDataReader = cmdLab.ExecuteReader()

                While drLab.Read = True
                    rowLab = flxLabour.Rows.Add
                    rowLab.Item(0) = CInt(drLab.Item(0))                                        'Line Number
                    rowLab.Item(1) = CStr(drLab.Item(14))                                       'BOM Number
                    rowLab.Item(2) = CStr(drLab.Item(1))                                        'Labour Code
                    rowLab.Item(3) = CStr(drLab.Item(2))                                        'Description
                    rowLab.Item(4) = CDec(drLab.Item(3))                                        'Add Variable Hours
                    rowLab.Item(5) = CDec(drLab.Item(4))                                        'Variable Hourly Rate
                    rowLab.Item(6) = CDec(drLab.Item(5))                                        'Add Setup Hours
                    rowLab.Item(7) = CDec(drLab.Item(6))                                        'Setup Hourly Rate
                    rowLab.Item(8) = CDec(drLab.Item(7))                                        'Add Breakdown Hours
                    rowLab.Item(9) = CDec(drLab.Item(8))                                        'Breakdown Hourly Rate
                    rowLab.Item(10) = CDec(drLab.Item(9))                                       'Post Variable Hours
                    rowLab.Item(11) = CDec(drLab.Item(10))                                      'Post Setup Hours
                    rowLab.Item(12) = CDec(drLab.Item(11))                                      'Post Breakdown Hours
                    rowLab.Item(13) = 0D                                                        'Accrue Variable Hours
                    rowLab.Item(14) = 0D                                                        'Variable Amount
                    rowLab.Item(15) = 0D                                                        'Accrue Breakdown Hours
                    rowLab.Item(16) = CDec(drLab.Item(12))                                      'Job Labour BuildCost
                    ' Only the posted cost comes from the database. The FG, stores and variance
                    ' columns that follow start at zero for each load.
                    rowLab.Item(17) = CDec(drLab.Item(13))                                      'Post Labour Cost
                    rowLab.Item(18) = 0D                                                        'FG Labour AMt
                    rowLab.Item(19) = 0D                                                        'Stores Labour Amt
                    rowLab.Item(20) = 0D                                                        'total bld cost var
                    rowLab.Item(21) = 0D
                End While
                drLab.Close()
            End Using

            ' The machinery grid has the same column layout as labour, so code that reads either
            ' grid by column index can treat both alike.
            flxMachinery.Rows.Count = 1
            flxMachinery.Redraw = False

            ' This query has the same shape as the labour query, but over the job's machinery
            ' lines joined to the machinery master for the description, with hours again posted
            ' net of returns.
            cmdMach = New SqlClient.SqlCommand("SELECT tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decManVariableHours, tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, tblManJobCompMach.decBreakdownRate, " &
                                              "ISNULL(SUM(tblManWIPCompMach.decPostVariableHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnVariableHours),0) AS decPostVariableHours, " &
                                              "ISNULL(SUM(tblManWIPCompMach.decPostSetupHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnSetupHours),0) AS decPostSetupHours, " &
                                              "ISNULL(SUM(tblManWIPCompMach.decPostBreakdownHours),0) - ISNULL(SUM(tblManWIPCompMach.decReturnBreakdownHours),0) AS decPostBreakdownHours, tblManJobCompMach.decManAmount, " &
                                              "ISNULL(SUM(tblManWIPCompMach.decPostAmount),0), tblManJobCompMach.strBOMNumber FROM tblManJobCompMach INNER JOIN tblManMachinery ON tblManJobCompMach.strMachCode = tblManMachinery.strMachCode " &
                                              "LEFT JOIN tblManWIP ON tblManJobCompMach.strJBDocID = tblManWIP.strJBDocID " &
                                              "AND tblManJobCompMach.strWCCode = tblManWIP.strWCCode " &
                                              "LEFT JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID " &
                                              "AND tblManJobCompMach.intLineNo = tblManWIPCompMach.intLineNo " &
                                              "WHERE tblManJobCompMach.strJBDocID = @SQJBDocID AND tblManJobCompMach.strWCCode = @SQWCCode " &
                                              "GROUP BY tblManJobCompMach.intLineNo, tblManJobCompMach.strMachCode, tblManMachinery.strDesc, tblManJobCompMach.decManVariableHours, " &
                                              "tblManJobCompMach.decVariableRate, tblManJobCompMach.decSetupHours, tblManJobCompMach.decSetupRate, tblManJobCompMach.decBreakdownHours, " &
                                              "tblManJobCompMach.decBreakdownRate, tblManJobCompMach.decManAmount, tblManJobCompMach.strBOMNumber ORDER BY tblManJobCompMach.intLineNo", cn)
            cmdMach.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdMach.Parameters.AddWithValue("@SQWCCode", WorkCentre)
            Using drMach As SqlClient.SqlDataReader = cmdMach.ExecuteReader()

                While drMach.Read = True
                    rowMach = flxMachinery.Rows.Add
                    ' Columns 0 to 3 are line number, BOM number (reader column 14), machinery
                    ' code and description, in the same order as the labour grid.
                    rowMach.Item(0) = CInt(drMach.Item(0))
                    rowMach.Item(1) = CStr(drMach.Item(14))
                    rowMach.Item(2) = CStr(drMach.Item(1))
                    rowMach.Item(3) = CStr(drMach.Item(2))
                    rowMach.Item(4) = CDec(drMach.Item(3))                                        'Add Variable Hours
                    rowMach.Item(5) = CDec(drMach.Item(4))                                        'Variable Hourly Rate
                    rowMach.Item(6) = CDec(drMach.Item(5))                                        'Add Setup Hours
                    rowMach.Item(7) = CDec(drMach.Item(6))                                        'Setup Hourly Rate
                    rowMach.Item(8) = CDec(drMach.Item(7))                                        'Add Breakdown Hours
                    rowMach.Item(9) = CDec(drMach.Item(8))                                        'Breakdown Hourly Rate
                    rowMach.Item(10) = CDec(drMach.Item(9))                                       'Post Variable Hours
                    rowMach.Item(11) = CDec(drMach.Item(10))                                      'Post Setup Hours
                    rowMach.Item(12) = CDec(drMach.Item(11))                                      'Post Breakdown Hours
                    rowMach.Item(13) = 0D                                                         'Accrue Variable Hours
                    rowMach.Item(14) = 0D                                                         'Variable Amount
                    rowMach.Item(15) = 0D                                                         'Accrue Breakdown Hours
                    rowMach.Item(16) = CDec(drMach.Item(12))                                      'Job Machinery BuildCost
                    rowMach.Item(17) = CDec(drMach.Item(13))                                      'Post Machinery Cost
                    rowMach.Item(18) = 0D                                                         'FG machinery AMt
                    rowMach.Item(19) = 0D                                                         'Stores machinery Amt
                    rowMach.Item(20) = 0D 'total bld cost var
                    rowMach.Item(21) = 0D

                End While
                drMach.Close()
            End Using

            flxOverheads.Rows.Count = 1
            flxOverheads.Redraw = False

            ' Each overhead line comes with its GL account description, department, cost centre id
            ' and the five cost-centre level names. The centre join is a LEFT JOIN, so a line
            ' without a centre still loads. The posted amount is a plain sum with no returns
            ' deducted.
            cmdOver = New SqlClient.SqlCommand("SELECT tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc, tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID, tblManJobCompOverhead.decManAmount, " &
                                               "tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, " &
                                               "ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) AS decPostAmount, tblManJobCompOverhead.strBOMNumber " &
                                               "FROM tblManJobCompOverhead INNER JOIN tblAccounts ON tblManJobCompOverhead.intGLNumber = tblAccounts.intGLNumber " &
                                               "LEFT JOIN tblManWIP ON tblManJobCompOverhead.strJBDocID = tblManWIP.strJBDocID " &
                                               " AND tblManJobCompOverhead.strWCCode = tblManWIP.strWCCode " &
                                               "LEFT JOIN tblCenters ON tblManJobCompOverhead.uidCenterID = tblCenters.uidCenterID " &
                                               "LEFT JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID " &
                                               "AND tblManJobCompOverhead.intLineNo = tblManWIPCompOverhead.intLineNo " &
                                               "WHERE tblManJobCompOverhead.strJBDocID = @SQJBDocID AND tblManJobCompOverhead.strWCCode = @SQWCCode " &
                                               "GROUP BY tblManJobCompOverhead.intLineNo, tblManJobCompOverhead.intGLNumber, tblAccounts.strDesc, tblManJobCompOverhead.intDept, tblManJobCompOverhead.uidCenterID, " &
                                               "tblManJobCompOverhead.decManAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblManJobCompOverhead.strBOMNumber " &
                                               "ORDER BY tblManJobCompOverhead.intLineNo", cn)
            cmdOver.Parameters.AddWithValue("@SQJBDocID", DocNumber)
            cmdOver.Parameters.AddWithValue("@SQWCCode", WorkCentre)
            Using drOver As SqlClient.SqlDataReader = cmdOver.ExecuteReader()

                ' Holds the cost-centre path built for each overhead row.
                Dim objCenter As String = ""

                While drOver.Read = True
                    rowOver = flxOverheads.Rows.Add
                    rowOver.Item(0) = CInt(drOver.Item(0))                              'Line Number
                    rowOver.Item(1) = CStr(drOver.Item(12))                             'BOMNumber
                    ' Without a department the raw GL number is shown. With one, the shared
                    ' display routine formats the GL number and department together.
                    If drOver.IsDBNull(3) Then
                        rowOver.Item(2) = CStr(drOver.Item(1))                          'GL Number
                    Else
                        rowOver.Item(2) = mSysfunctions.GetAccountNumberForDisplay(CStr(drOver.Item(1)), CInt(drOver.Item(3)))
                    End If

                    rowOver.Item(3) = CStr(drOver.Item(2))                              'Description
                    rowOver.Item(5) = CDec(drOver.Item(5))                              'Amount
                    rowOver.Item(7) = CDec(drOver.Item(11))                             'postAmount
                    rowOver.Item(8) = 0D                                                'FG Amt
                    rowOver.Item(9) = 0D                                                'stores over amt
                    rowOver.Item(10) = 0D                                               'total build var

                    ' The path is reset for every row, so a row with no centre shows an empty path
                    ' rather than the previous row's path.
                    objCenter = ""
                    ' The centre id is only written to column 6 when the line has one, so column 6
                    ' stays empty for lines without a cost centre.
                    If Not drOver.IsDBNull(4) Then
                        rowOver.Item(6) = drOver.Item(4)
                        objCenter = CStr(drOver.Item(6))
                        ' Levels 2 to 5 (reader columns 7 to 10) are appended with a backslash,
                        ' and null levels are skipped. For example, levels "A", "B", null, null,
                        ' null give "A\B".
                        For c As Integer = 7 To 10
                            If Not drOver.IsDBNull(c) Then objCenter &= "\" & CStr(drOver.Item(c))
                        Next
                    End If
                    ' Column 4 shows the path built from the level names, while the centre id
                    ' itself is kept in column 6.
                    rowOver.Item(4) = objCenter

                End While

                drOver.Close()
            End Using

            ' The edit, auto-fill, image and toolbar controls are only enabled once all four grids
            ' loaded without an exception. An error skips straight to the handler below.
            btnInvAdd.Enabled = True
            btnInvDelete.Enabled = True
            btnAutoFillInv.Enabled = True
            btnAutoFillAllInv.Enabled = True
            btnViewImages.Enabled = True
            tsLabour.Enabled = True
            tsMachinery.Enabled = True
            tsOverhead.Enabled = True
            ' Clearing the flag here, after every grid is filled, marks the load as finished.
            blnLoadComponent = False
            btnImportScale.Enabled = True

            'SetFocus
            SetFocusOnGrids(flxInventory, True)

        Catch ex As Exception
            ' The error is shown to the user, and the form is then cleared so no partly loaded job
            ' stays on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            blnLoadComponent = False
            ' The flag is cleared before ClearForm runs, so the form is no longer marked as
            ' loading while it is reset.
            ClearForm(True)

        Finally
            ' Redraw is restored on all five grids, including the part-number grid even when it
            ' was not touched, so none of them is left frozen after a failure.
            flxPartNum.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True

            Try
                ' ConnectionState is turned into a Boolean here: Closed is 0 and so False, while
                ' any other state, such as Open (1), is True and gets closed. Any exception from
                ' closing is swallowed, so it cannot replace an error already being handled.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
