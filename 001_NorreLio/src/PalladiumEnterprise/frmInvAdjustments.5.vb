' Imports an inventory adjustment from an Excel workbook into the flxAdjustment grid. The
' "Adjustment" sheet is loaded into flxImport and the "Serial Lot Num" sheet into flxImportSN, and
' both must carry exact header rows. A first pass checks each part row against the database,
' resolves its bin and fills one adjustment row. A second pass gathers matching serial or lot rows
' into a clSerialNumbers collection stored as that row's UserData. Both passes share the form's
' connection mSystemVariables.cn, and any exception resets all three grids and clicks btnNew.
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    Private Sub ImportAdjustment()
        Dim FOU As String
        Dim IntDept, lngRow, lngCol, z, y, x As Integer
        Dim PoolShowSerialDialog As Boolean
        Dim PoolPartFound As Boolean
        Dim SQLBinCode As String
        Dim SQLBinID As Long
        Dim AdjustmentRow As C1.Win.C1FlexGrid.Row
        Dim RowUnit As Decimal
        Try
            ' The grids are cleared before the file dialog opens, so cancelling the dialog still
            ' leaves the adjustment grid empty.
            flxAdjustment.Rows.Count = 1
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 0
            flxImport.Cols.Fixed = 0

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 0
            flxImportSN.Cols.Fixed = 0
            If Me.ofdExcel.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            FOU = Me.ofdExcel.FileName
            ' Len returns 0 for Nothing as well as for an empty string, so either one ends the
            ' import here.
            If Len(FOU) = 0 Then Exit Sub
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            With flxImport
                ' IncludeFixedCells keeps the spreadsheet's first row, so the header names land in
                ' grid row 0 for the checks below.
                .LoadExcel(FOU, "Adjustment", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                ' A fixed column 0 is inserted to hold each row's 1-based number, which shifts the
                ' spreadsheet columns to indexes 1 to 9, as the layout list below shows.
                .Cols.Insert(0)
                .Cols.Fixed = 1
                .Cols(0).Width = 24
                ' Setting the height to -1 lets the row use the grid's default height.
                .Rows(0).Height = -1
                For lngRow = 1 To .Rows.Count - 1
                    .Item(lngRow, 0) = lngRow
                    .Rows(lngRow).Height = -1
                Next
            End With
            With flxImportSN
                ' The serial sheet is prepared the same way, so its columns also start at index 1.
                .LoadExcel(FOU, "Serial Lot Num", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                .Cols.Insert(0)
                .Cols.Fixed = 1
                .Cols(0).Width = 24
                .Rows(0).Height = -1
                For lngRow = 1 To .Rows.Count - 1
                    .Item(lngRow, 0) = lngRow
                    .Rows(lngRow).Height = -1
                Next
            End With

            'flxImport Columns
            '1 strPartNumber
            '2 decQty
            '3 strDesc
            '4 decUnitCost
            '5 decAmount
            '6 intDept
            '7 strProjNumber
            '8 strLocName
            '9 strBinLocName

            'flxImportSN Columns
            '1 strPartNumber
            '2 strSerialLotNum
            '3 decQty
            '4 dteExpiryDate
            '5 strLocName
            '6 strBinLocName

            If flxImport.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' Headers are matched case-insensitively by position. A header that is renamed or
            ' moved to another column rejects the whole file, even when the other headers are
            ' right.
            If StrComp("strPartNumber", flxImport(0, 1), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decQty", flxImport(0, 2), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strDesc", flxImport(0, 3), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Part Description): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decUnitCost", flxImport(0, 4), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Unit Cost): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decAmount", flxImport(0, 5), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Amount): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intDept", flxImport(0, 6), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Department): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strProjNumber", flxImport(0, 7), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Project Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strLocName", flxImport(0, 8), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", flxImport(0, 9), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")

            ' Columns beyond index 9 are removed, working from the last column down so each
            ' removal leaves the indexes still to be visited unchanged.
            For lngCol = flxImport.Cols.Count - 1 To 10 Step -1
                flxImport.Cols.Remove(lngCol)
            Next

            ' The serial sheet must exist with valid headers even when no imported part is
            ' serialized, or the whole import is rejected.
            If flxImportSN.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            If StrComp("strPartNumber", flxImportSN(0, 1), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strSerialLotNum", flxImportSN(0, 2), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decQty", flxImportSN(0, 3), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("dteExpiryDate", flxImportSN(0, 4), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strLocName", flxImportSN(0, 5), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", flxImportSN(0, 6), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")

            For lngCol = flxImportSN.Cols.Count - 1 To 7 Step -1
                flxImportSN.Cols.Remove(lngCol)
            Next

            ' Zero means no department has been taken from the file yet. The first accepted row
            ' with a department sets it.
            IntDept = 0

            ' One open connection serves every query in the first pass. The outer Finally closes
            ' it.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            For lngRow = 1 To flxImport.Rows.Count - 1
                z = 0
                ' z stays 0 for a blank part number or one missing from tblInv, and the row is
                ' then skipped without an error. This count matches on strPartNumber only, while
                ' later queries also accept bar codes.
                If Len(CStr(flxImport.Item(lngRow, 1))) > 0 Then
                    Dim cmd As New SqlClient.SqlCommand("select count(*) from tblInv where strPartNumber = @strPartNumber", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@strPartNumber", CStr(flxImport.Item(lngRow, 1)))

                    Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        If reader.HasRows Then
                            reader.Read()
                            z = CStr(reader.Item(0))
                        End If

                        reader.Close()
                    End Using
                End If
                If z > 0 Then
                    ' A row is used only when its location cell is Nothing, blank, or equal to
                    ' cboLocation.Text, ignoring case. Rows for other locations are dropped.
                    If flxImport.Item(lngRow, 8) Is Nothing OrElse StrComp(cboLocation.Text, flxImport.Item(lngRow, 8), vbTextCompare) = 0 OrElse CStr(flxImport.Item(lngRow, 8)).Length = 0 Then
                        If IntDept = 0 Then
                            IntDept = flxImport.Item(lngRow, 6)
                            'validate department
                        ElseIf StrComp(CInt(flxImport.Item(lngRow, 6)), IntDept, vbTextCompare) <> 0 Then
                            Throw New ImportArgumentException("Multiple Departments exist. Line: " & lngRow)
                        End If
                        PoolShowSerialDialog = False
                        PoolPartFound = False
                        SQLBinCode = ""
                        SQLBinID = 0
                        If Len(CStr(flxImport.Item(lngRow, 1))) > 0 Then
                            If CDec(flxImport.Item(lngRow, 4)) < 0 Then
                                Throw New ImportArgumentException("Unit cost must always be positive. Line: " & lngRow)
                            End If
                            ' The quantity and amount must not have opposite signs. Quantity -2
                            ' with amount 10 is rejected, quantity 3 with amount -5 is rejected,
                            ' and a zero on either side passes.
                            If CDec(flxImport.Item(lngRow, 2)) < 0 And CDec(flxImport.Item(lngRow, 5)) > 0 Then
                                Throw New ImportArgumentException("Quantity is less than zero with positive line amount. Line: " & lngRow)
                            End If
                            If CDec(flxImport.Item(lngRow, 2)) > 0 And CDec(flxImport.Item(lngRow, 5)) < 0 Then
                                Throw New ImportArgumentException("Quantity is greater than zero with negative line amount. Line: " & lngRow)
                            End If
                            ' A project number is optional. When one is given, it must exist in
                            ' tblProjects.
                            If Len(CStr(flxImport.Item(lngRow, 7))) > 0 Then
                                Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(strProjNumber) FROM tblProjects WHERE strProjNumber = @SQProjNumber", mSystemVariables.cn)
                                cmd.Parameters.AddWithValue("@SQProjNumber", CStr(flxImport.Item(lngRow, 7)))
                                Dim Result As Integer = cmd.ExecuteScalar()
                                If Result = 0 Then
                                    Throw New ImportArgumentException("Invalid Project Number. Line: " & lngRow)
                                End If
                            End If

                            If Not IsNothing(flxImport.Item(lngRow, 1)) Then
                                ' This lookup accepts a part number or bar code, limited to active
                                ' items with intType 1. The first column feeds
                                ' PoolShowSerialDialog, and bitMethod feeds PoolPartFound, with 0
                                ' when the item has no serial type row.
                                Dim cmd As New SqlClient.SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart) AND tblInv.intType = 1 AND tblInv.bitInactive = 0", mSystemVariables.cn)
                                cmd.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(lngRow, 1)))
                                Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                                    If reader.HasRows Then
                                        reader.Read()
                                        PoolShowSerialDialog = reader.Item(0)
                                        PoolPartFound = reader.Item(1)
                                    End If
                                    reader.Close()
                                End Using
                            End If

                            ' The item must have an active tblInvExt record at cboLocation.Text.
                            ' The row's own location cell only filtered the row above and is not
                            ' used here.
                            Dim Locationcmd As New SqlClient.SqlCommand("SELECT COUNT(tblInv.strPartNumber) FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", mSystemVariables.cn)
                            Locationcmd.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(lngRow, 1)))
                            Locationcmd.Parameters.AddWithValue("@SQBarCode", CStr(flxImport.Item(lngRow, 1)))
                            Locationcmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                            Dim Rowresult As Long = Locationcmd.ExecuteScalar()
                            If Rowresult = 0 Then
                                Throw New ImportArgumentException("Location is not Active for this Item (" & CStr(flxImport.Item(lngRow, 1)) & ").")
                            End If

                            ' With no bin named in the file, the item's default bin at this
                            ' location is used if it has one. Otherwise SQLBinID stays 0.
                            If flxImport.Item(lngRow, 9) Is Nothing OrElse
                            CStr(flxImport.Item(lngRow, 9)).Length = 0 Then  'Bin Location is not Assigned
                                Dim DefaultCmd As New SqlClient.SqlCommand("SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1", mSystemVariables.cn)
                                DefaultCmd.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(lngRow, 1)))
                                DefaultCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                Using reader As SqlClient.SqlDataReader = DefaultCmd.ExecuteReader()
                                    If reader.HasRows Then
                                        reader.Read()
                                        SQLBinCode = reader.Item(0)
                                        SQLBinID = reader.Item(1)
                                    End If
                                    reader.Close()
                                End Using
                            Else    'Bin Location is assigned
                                ' A named bin is taken only when its tblInvExtBin record has
                                ' bitAllowed set. An unknown or disallowed bin leaves SQLBinID at
                                ' 0, and the row is still added without a bin.
                                Dim BinCmd As New SqlClient.SqlCommand("SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName", mSystemVariables.cn)
                                BinCmd.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(lngRow, 1)))
                                BinCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                BinCmd.Parameters.AddWithValue("@SQBinLocName", CStr(flxImport.Item(lngRow, 9)))

                                Using reader As SqlClient.SqlDataReader = BinCmd.ExecuteReader()
                                    If reader.HasRows Then
                                        reader.Read()
                                        If CBool(reader.Item(0)) Then   'Record is not inactive
                                            SQLBinCode = reader.Item(1)
                                            SQLBinID = reader.Item(2)
                                        End If
                                    End If
                                    reader.Close()
                                End Using
                            End If

                        End If
                        ' Adjustment grid layout used here: 1 part, 2 description, 4 and 18
                        ' quantity, 7 unit cost, 13 line total, 14 serial status, 15 serial flag,
                        ' 16 project, and 6, 20 and 22 for the bin.
                        AdjustmentRow = flxAdjustment.Rows.Add()
                        AdjustmentRow.Item(1) = CStr(flxImport.Item(lngRow, 1))
                        AdjustmentRow.Item(4) = CDec(flxImport.Item(lngRow, 2))
                        AdjustmentRow.Item(18) = CDec(flxImport.Item(lngRow, 2))
                        AdjustmentRow.Item(2) = CStr(flxImport.Item(lngRow, 3))

                        If CDec(flxImport.Item(lngRow, 4)) < 0 Then
                            ' Column 7 holds the size of the unit cost without its sign.
                            AdjustmentRow.Item(7) = CDec(flxImport.Item(lngRow, 4)) * -1
                        Else
                            AdjustmentRow.Item(7) = CDec(flxImport.Item(lngRow, 4))
                        End If

                        ' The file's amount column is used only for the sign check above. The
                        ' total is recomputed here as quantity times cost, rounded to two places
                        ' with Math.Round's default to-even rule. For example, 3 × 1.255 = 3.765
                        ' becomes 3.76.
                        AdjustmentRow.Item(13) = Math.Round(CDec(flxImport.Item(lngRow, 2)) * CDec(flxImport.Item(lngRow, 4)), 2)
                        AdjustmentRow.Item(16) = CStr(flxImport.Item(lngRow, 7))

                        ' Only items with both flags set are marked for serial or lot assignment,
                        ' starting as "Unassigned". Column 15 is what the second pass checks.
                        If PoolShowSerialDialog And PoolPartFound Then
                            AdjustmentRow.Item(14) = "Unassigned"
                            AdjustmentRow.Item(15) = True
                        Else
                            AdjustmentRow.Item(15) = False

                        End If

                        ' The bin columns are filled only when a bin was resolved, so column 6
                        ' stays empty otherwise.
                        If SQLBinID > 0 Then
                            AdjustmentRow.Item(22) = SQLBinCode
                            AdjustmentRow.Item(6) = SQLBinCode
                            AdjustmentRow.Item(20) = SQLBinID
                        End If
                    End If
                End If

            Next


            ' This error is raised when no row passed the filters, for example when every row is
            ' for a different location.
            If flxAdjustment.Rows.Count - 1 = 0 Then Throw New ImportArgumentException("No Data Exists within the Import File for Location (" & cboLocation.Text & ")")

            ' Second pass: each flagged row collects the serial sheet rows whose location matches
            ' or is empty and whose part number and bin match that row's columns 1 and 6. StrComp
            ' treats Nothing as an empty string, so a row with no resolved bin pairs with serial
            ' rows whose bin cell is blank.
            For lngRow = 1 To flxAdjustment.Rows.Count - 1
                If flxAdjustment.Item(lngRow, 15) Then
                    Try
                        RowUnit = 0
                        ' Each flagged row gets a new collection, so the UserData of different
                        ' rows never shares one instance.
                        oSerialNumbers = New clSerialNumbers()

                        For y = 1 To flxImportSN.Rows.Count - 1
                            Try

                                If StrComp(cboLocation.Text, flxImportSN.Item(y, 5), vbTextCompare) = 0 OrElse CStr(flxImportSN.Item(y, 5)) Is Nothing Then
                                    If StrComp(flxAdjustment.Item(lngRow, 6), flxImportSN.Item(y, 6), vbTextCompare) = 0 AndAlso StrComp(flxAdjustment.Item(lngRow, 1), flxImportSN.Item(y, 1), vbTextCompare) = 0 Then
                                        ' The Finally below closes the connection after every
                                        ' serial row, so it has to be reopened before each query.
                                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                        Dim SerialType As Integer = 0
                                        Dim BuyUnit As String = "EA"
                                        Dim TrackExp As Boolean = False
                                        Dim SerialTypeCode As String = ""

                                        ' Reads the item's serial type, expiry tracking, buying
                                        ' unit and serial type code, with 0, 0 and '' when the
                                        ' item has no serial type.
                                        Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.strInvSerialType,'') FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
                                        cmd.Parameters.AddWithValue("@SQPart", CStr(flxAdjustment.Item(lngRow, 1)))

                                        Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                                            reader.Read()
                                            SerialType = reader.Item(0)
                                            TrackExp = reader.Item(1)
                                            BuyUnit = reader.Item(2)
                                            SerialTypeCode = reader.Item(3)
                                            reader.Close()
                                        End Using

                                        Dim newSNV2 As New clSerialNumber
                                        newSNV2.SerialNumber = flxImportSN.Item(y, 2)
                                        newSNV2.Location = cboLocation.Text
                                        ' When SerialType is 0, each serial row counts as one
                                        ' unit: +1 with quantity 1, or -1 with quantity 0.
                                        ' Otherwise the entry stores the absolute quantity and
                                        ' RowUnit adds the signed value. For example, rows of -2
                                        ' and -3 give RowUnit -5 and entries of 2 and 3.
                                        If CDec(flxImportSN.Item(y, 3)) < 0 Then
                                            If SerialType = 0 Then  ' Lot
                                                newSNV2.Quantity = 0
                                                RowUnit = RowUnit + -1
                                            Else
                                                newSNV2.Quantity = CDec(flxImportSN.Item(y, 3)) * -1
                                                RowUnit = RowUnit + CDec(flxImportSN.Item(y, 3))
                                            End If
                                        Else
                                            If SerialType = 0 Then  ' Lot
                                                newSNV2.Quantity = 1
                                                RowUnit = RowUnit + 1
                                            Else
                                                newSNV2.Quantity = CDec(flxImportSN.Item(y, 3))
                                                RowUnit = RowUnit + CDec(flxImportSN.Item(y, 3))
                                            End If
                                        End If
                                        newSNV2.Unit = BuyUnit
                                        newSNV2.Bin = flxImportSN.Item(y, 6)
                                        ' BinID comes from the adjustment row's resolved bin,
                                        ' while Bin keeps the text from the serial sheet. The
                                        ' match above makes them equal apart from letter case.
                                        newSNV2.BinID = flxAdjustment.Item(lngRow, 20)

                                        ' The file's expiry date is used only when the type tracks
                                        ' expiry and the cell is non-empty. Every other case
                                        ' stores the current date, with ExpiryDateExists telling
                                        ' them apart.
                                        If TrackExp = True Then
                                            If flxImportSN.Item(y, 4) Is Nothing Then
                                                newSNV2.ExpiryDate = Date.Now
                                            Else
                                                If Len(flxImportSN.Item(y, 4)) > 0 Then
                                                    newSNV2.ExpiryDate = flxImportSN.Item(y, 4)
                                                Else
                                                    newSNV2.ExpiryDate = Date.Now
                                                End If
                                            End If
                                        Else
                                            newSNV2.ExpiryDate = Date.Now
                                        End If
                                        newSNV2.ExpiryDateExists = TrackExp
                                        newSNV2.SerialLotType = SerialType
                                        newSNV2.InvSerialType = SerialTypeCode
                                        ' LineNumber ties the entry to its adjustment grid row,
                                        ' and the Old fields start empty for a new entry.
                                        newSNV2.LineNumber = lngRow
                                        newSNV2.OldSerialNumber = ""
                                        newSNV2.OldQuantity = 0
                                        newSNV2.OldExpiryDate = Date.Now
                                        ' An entry is added only when the running RowUnit is
                                        ' nonzero after this row. For example, a +1 row followed
                                        ' by a -1 row adds only the first.
                                        If RowUnit <> 0 Then oSerialNumbers.Add(newSNV2)
                                    End If
                                End If

                            Catch ex As Exception
                                ' An error on one serial row is shown, and scanning stops for this
                                ' adjustment row. The totals gathered so far are still judged
                                ' below.
                                ErrorDialog.Show(ex, Me)
                                Exit For
                            Finally
                                Try
                                    ' Errors while closing are swallowed so a close failure cannot
                                    ' hide the original error or stop the loop.
                                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
                                Catch

                                End Try
                            End Try
                        Next

                        ' A row becomes "Assigned" only when at least one entry was collected and
                        ' RowUnit equals the quantity in column 4. For example, a quantity of 5
                        ' with serial rows of 2 and 3 qualifies, while 2 alone leaves the row
                        ' "Unassigned" with no UserData.
                        If oSerialNumbers.Count > 0 And CDec(flxAdjustment.Item(lngRow, 4)) = RowUnit Then
                            flxAdjustment.Rows(lngRow).UserData = oSerialNumbers
                            flxAdjustment.Item(lngRow, 14) = "Assigned"
                        Else
                            flxAdjustment.Rows(lngRow).UserData = Nothing
                            flxAdjustment.Item(lngRow, 14) = "Unassigned"
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me)
                        ' A failure while building the collection zeroes the row's quantity and
                        ' leaves it unassigned, and the other rows carry on.
                        flxAdjustment.Item(lngRow, 4) = 0D
                        flxAdjustment.Item(lngRow, 14) = "Unassigned"
                    End Try
                End If
            Next

            ' When no department came from the file, the first combo entry is selected. Otherwise
            ' the file's department must match an entry, or the import fails.
            If IntDept = 0 Then
                cboDepartment.SelectedIndex = 0
            Else
                'select input department in combo list
                Dim DFo As Boolean = False
                For x = 1 To cboDepartment.Items.Count - 1
                    ' The department number is read from each combo item's text up to the first
                    ' space, so text starting "100 " matches 100. The search skips index 0.
                    If CInt(Split(CStr(cboDepartment.Items(x)), " ")(0)) = IntDept Then
                        cboDepartment.SelectedIndex = x
                        DFo = True
                        Exit For
                    End If
                Next
                If DFo = False Then Throw New ImportArgumentException("Invalid Department: " & IntDept)

            End If
            ' Column 4's after-edit handling is run on every imported row, as if each quantity had
            ' been typed into the grid.
            For lngRow = 1 To flxAdjustment.Rows.Count - 1
                FlxAfterEdit(4, lngRow, False, False, True)
            Next
            ValidateGridAddNewIfNeeded()
        Catch ex As Exception

            ' Any failure in the steps above lands here. The import grids return to one row and
            ' one fixed column, the adjustment grid is emptied, and btnNew resets the form, so a
            ' rejected file leaves no partial adjustment.
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 1
            flxImport.Cols.Fixed = 1

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 1
            flxImportSN.Cols.Fixed = 1

            ErrorDialog.Show(ex, Me)
            flxAdjustment.Rows.Count = 1
            btnNew.PerformClick()
        Finally
            ' Runs after success, failure or a cancelled dialog. The cursor is restored, and the
            ' shared connection is closed with close errors ignored.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub


End Class
End Namespace
