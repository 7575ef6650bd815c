' Imports a branch transfer from an Excel workbook into the transfer grid, with serial and lot
' detail taken from a second sheet. The menu handler loads the "Branch Transfer" and "Serial Lot
' Num" sheets into two hidden import grids and checks their header rows. It then validates each
' item row against the database using the form's From and To location combos and adds accepted
' rows to flxTransfer. A second pass builds serial/lot collections for flagged rows from the
' serial sheet. All queries share the one connection in mSystemVariables.cn, and any thrown error
' cancels the whole import and resets the form.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Common
Imports Palladium.Common.Helpers
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

    Private Sub mnuFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImport.Click
        ' Nothing is touched unless ClearForm agrees. Every later Exit Sub sits inside the Try, so
        ' the Finally block still restores the cursor and closes the connection.
        If Not ClearForm(False, True) Then Exit Sub
        Dim strFile As String
        Try
            ' Keeps only the header row of the transfer grid. Because of this, each row added
            ' later has a row index equal to its import line number.
            flxTransfer.Rows.Count = 1
            flxImport.Rows.Count = 1
            ' Zero columns lets LoadExcel rebuild the column set from the sheet itself.
            flxImport.Cols.Count = 0
            flxImport.Cols.Fixed = 0

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 0
            flxImportSN.Cols.Fixed = 0

            ' Cancelling the dialog ends the import with the grids already emptied.
            If ofdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            strFile = ofdExcel.FileName
            If Len(strFile) = 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor


            ' With IncludeFixedCells, the sheet's top row lands in fixed row 0, which is the row
            ' the header checks below read.
            flxImport.LoadExcel(strFile, "Branch Transfer", FileFlags.IncludeFixedCells)

            ' A fixed row-number column is inserted at index 0, so the sheet's first data column
            ' moves to index 1. The header checks and all later Item(i, n) lookups use these
            ' shifted indexes.
            flxImport.Cols.Insert(0)
            flxImport.Cols.Fixed = 1
            flxImport.Cols(0).Width = 24
            ' A height of -1 restores the grid's default row height.
            flxImport.Rows(0).Height = -1
            For i As Integer = 1 To flxImport.Rows.Count - 1
                flxImport(i, 0) = i
                flxImport.Rows(i).Height = -1
            Next

            ' The serial/lot sheet is loaded from the same workbook and gets the same fixed
            ' row-number column.
            flxImportSN.LoadExcel(strFile, "Serial Lot Num", FileFlags.IncludeFixedCells)

            flxImportSN.Cols.Insert(0)
            flxImportSN.Cols.Fixed = 1
            flxImportSN.Cols(0).Width = 24
            flxImportSN.Rows(0).Height = -1
            For i As Integer = 1 To flxImportSN.Rows.Count - 1
                flxImportSN(i, 0) = i
                flxImportSN.Rows(i).Height = -1
            Next

            ' A sheet with only the inserted column loaded nothing. Headers are then matched by
            ' position and ignore case, so columns 1 to 11 must appear in this exact order or the
            ' file is rejected.
            If flxImport.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            Else
                If StrComp("strPartNumber", flxImport(0, 1), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("decQty", flxImport(0, 2), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strDesc", flxImport(0, 3), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Part Description): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("decUnitCost", flxImport(0, 4), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Unit Cost): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("decAmount", flxImport(0, 5), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Amount): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("intDept", flxImport(0, 6), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Dept): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strFromLoc", flxImport(0, 7), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(From Location): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strToLoc", flxImport(0, 8), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(To Location): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strStockUnit", flxImport(0, 9), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Unit): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("fromBin", flxImport(0, 10), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(From Bin): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("toBin", flxImport(0, 11), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(To Bin): Import file is missing header (top row) and is therefore rejected.")
                End If


                'remove every col after the 11th col
                For i As Integer = flxImport.Cols.Count - 1 To 12 Step -1
                    ' Removing from the highest index downward keeps the remaining indexes valid
                    ' while columns are dropped.
                    flxImport.Cols.Remove(i)
                Next

            End If

            ' The serial sheet is required even when no item is serial-tracked: a blank or
            ' misheaded sheet rejects the whole import.
            If flxImportSN.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            Else
                If StrComp("strPartNumber", flxImportSN(0, 1), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strSerialLotNum", flxImportSN(0, 2), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("decQty", flxImportSN(0, 3), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("dteExpiryDate", flxImportSN(0, 4), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strLocName", flxImportSN(0, 5), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
                End If
                If StrComp("strBinLocName", flxImportSN(0, 6), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")
                End If

                'remove every col after the 6th col
                For i As Integer = flxImportSN.Cols.Count - 1 To 7 Step -1
                    ' Trims the serial grid to columns 1 to 6 the same way, from the highest index
                    ' down.
                    flxImportSN.Cols.Remove(i)
                Next

            End If
            ' dep holds the department of the first accepted row, and 0 means none has been seen
            ' yet. intImportLine numbers the rows actually added to flxTransfer, starting at 1.
            Dim dep As Integer = 0
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim intImportLine As Integer = 1

            Dim sqlCmd As SqlCommand
            ' Each sheet row goes through the same checks in order. These are: part exists,
            ' locations match, department, cost and sign rules, active at both locations, bins,
            ' and serial type. The first failure throws and aborts the whole import.
            For i As Integer = 1 To flxImport.Rows.Count - 1
                Dim count As Integer = 0
                If Len(CStr(flxImport.Item(i, 1))) > 0 Then
                    ' This gate matches strPartNumber exactly. Rows with a blank or unknown part
                    ' number keep count 0 and are dropped without any message.
                    sqlCmd = New SqlCommand("select count(*) from tblInv where strPartNumber = @strPartNumber", mSystemVariables.cn)
                    sqlCmd.Parameters.AddWithValue("@strPartNumber", CStr(flxImport.Item(i, 1)))
                    Using rest = sqlCmd.ExecuteReader
                        If rest.HasRows() Then
                            rest.Read()
                            count = CInt(CStr(rest(0)))
                        End If
                        rest.Close()
                    End Using
                End If

                If count > 0 Then
                    ' A blank location cell counts as a match. A row naming any other From or To
                    ' location than the combos is skipped silently rather than rejected.
                    If flxImport.Item(i, 7) Is Nothing OrElse StrComp(cboFromLoc.Text, flxImport.Item(i, 7), CompareMethod.Text) = 0 OrElse CStr(flxImport.Item(i, 7)).Length = 0 Then
                        If flxImport.Item(i, 8) Is Nothing OrElse StrComp(cboToLoc.Text, flxImport.Item(i, 8), CompareMethod.Text) = 0 OrElse CStr(flxImport.Item(i, 8)).Length = 0 Then

                            ' All accepted rows must share one department. For example, with rows
                            ' of departments 3, 3 and 5, dep becomes 3 and the third row throws. A
                            ' row with department 0 leaves dep at 0, so the next row's value
                            ' becomes the reference.
                            If dep = 0 Then
                                dep = CInt(flxImport.Item(i, 6))
                            ElseIf StrComp(CInt(flxImport.Item(i, 6)), dep, CompareMethod.Text) <> 0 Then
                                Throw New ImportArgumentException("Multiple Departments exist. Line: " & i)
                            End If
                            'These 2 variables are for the import of Serial/Lots
                            Dim blnSerial As Boolean = False
                            Dim blnSerialLotNum As Boolean = False
                            'These 4 variables for implied Bins
                            Dim strBin As String = ""
                            Dim lngBin As Long = 0
                            Dim strToBin As String = ""
                            Dim lngToBin As Long = 0
                            ' Cells are converted with CDec, so text that is not numeric here
                            ' raises a conversion error and aborts the import.
                            If CDec(flxImport.Item(i, 4)) < 0 Then
                                Throw New ImportArgumentException("Unit cost must always be positive. Line: " & i)
                            End If

                            ' Quantity and amount may not have opposite signs. For example,
                            ' quantity -2 with amount 10 is rejected. A zero on either side passes
                            ' both checks.
                            If CDec(flxImport.Item(i, 2)) < 0 And CDec(flxImport.Item(i, 5)) > 0 Then
                                Throw New ImportArgumentException("Quantity is less than zero with positive line amount. Line: " & i)
                            End If
                            If CDec(flxImport.Item(i, 2)) > 0 And CDec(flxImport.Item(i, 5)) < 0 Then
                                Throw New ImportArgumentException("Quantity is greater than zero with negative line amount. Line: " & i)
                            End If

                            ' The item must be an active type 1 item, found by part number or
                            ' either barcode, with an active extension record at the From
                            ' location.
                            Dim sqlCmd3 As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", mSystemVariables.cn)
                            sqlCmd3.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                            sqlCmd3.Parameters.AddWithValue("@SQBarCode", CStr(flxImport.Item(i, 1)))
                            sqlCmd3.Parameters.AddWithValue("@SQLocName", cboFromLoc.Text)
                            Dim amount As Long = sqlCmd3.ExecuteScalar

                            If amount = 0 Then
                                Throw New ImportArgumentException("From Location is not Active for this Item (" & flxImport.Item(i, 1) & ").")
                            End If
                            ' This is the same check repeated for the To location.
                            Dim sqlCmd4 As New SqlCommand("SELECT COUNT(tblInv.strPartNumber) FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND (tblInv.intType = 1) AND (tblInv.bitInactive = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strLocName = @SQLocName)", mSystemVariables.cn)
                            sqlCmd4.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                            sqlCmd4.Parameters.AddWithValue("@SQBarCode", CStr(flxImport.Item(i, 1)))
                            sqlCmd4.Parameters.AddWithValue("@SQLocName", cboToLoc.Text)
                            Dim amount2 As Long = sqlCmd4.ExecuteScalar

                            If amount2 = 0 Then
                                Throw New ImportArgumentException("To Location is not Active for this Item (" & flxImport.Item(i, 1) & ").")
                            End If


                            ' With no From Bin given, the item's default bin at the From location
                            ' is used. If it has none, strBin stays empty, lngBin stays 0, and no
                            ' error is raised.
                            If flxImport.Item(i, 10) Is Nothing OrElse CStr(flxImport.Item(i, 10)).Length = 0 Then 'if not given
                                Dim strSql As String
                                Dim sqlCmd2 As SqlCommand

                                strSql = "SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1"

                                sqlCmd2 = New SqlCommand(strSql, mSystemVariables.cn)
                                sqlCmd2.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                                sqlCmd2.Parameters.AddWithValue("@SQLocName", cboFromLoc.Text)

                                Using dr2 = sqlCmd2.ExecuteReader()
                                    If dr2.HasRows Then
                                        dr2.Read()
                                        strBin = dr2(0)
                                        lngBin = dr2(1)
                                    End If
                                    dr2.Close()
                                End Using

                            Else 'bin is given
                                Dim strSql As String
                                Dim sqlCmd2 As SqlCommand

                                ' A given bin must exist for this item and location and have
                                ' bitAllowed set. Otherwise strBin stays empty and the row is
                                ' rejected just below.
                                strSql = "SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName"

                                sqlCmd2 = New SqlCommand(strSql, mSystemVariables.cn)
                                sqlCmd2.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                                sqlCmd2.Parameters.AddWithValue("@SQLocName", cboFromLoc.Text)
                                sqlCmd2.Parameters.AddWithValue("@SQBinLocName", CStr(flxImport.Item(i, 10)))

                                Using dr2 = sqlCmd2.ExecuteReader()
                                    If dr2.HasRows Then
                                        dr2.Read()
                                        If dr2(0) Then
                                            strBin = dr2(1)
                                            lngBin = dr2(2)
                                        End If
                                    End If
                                    dr2.Close()
                                End Using
                                If strBin = "" Then
                                    Dim strWarning As String = "From Bin (" & flxImport.Item(i, 10) & ") Not found for this Item (" & flxImport.Item(i, 1) & ")."
                                    Throw New ImportArgumentException(strWarning)
                                End If
                            End If

                            ' The To Bin follows the same two paths against the To location:
                            ' default bin when the cell is blank, otherwise a validated named bin.
                            If flxImport.Item(i, 11) Is Nothing OrElse CStr(flxImport.Item(i, 11)).Length = 0 Then 'if not given
                                Dim strSql As String
                                Dim sqlCmd2 As SqlCommand

                                strSql = "SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1"

                                sqlCmd2 = New SqlCommand(strSql, mSystemVariables.cn)
                                sqlCmd2.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                                sqlCmd2.Parameters.AddWithValue("@SQLocName", cboToLoc.Text)

                                Using dr2 = sqlCmd2.ExecuteReader()
                                    If dr2.HasRows Then
                                        dr2.Read()
                                        strToBin = dr2(0)
                                        lngToBin = dr2(1)
                                    End If
                                    dr2.Close()
                                End Using

                            Else 'bin is given
                                Dim strSql As String
                                Dim sqlCmd2 As SqlCommand

                                strSql = "SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName"

                                sqlCmd2 = New SqlCommand(strSql, mSystemVariables.cn)
                                sqlCmd2.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                                sqlCmd2.Parameters.AddWithValue("@SQLocName", cboToLoc.Text)
                                sqlCmd2.Parameters.AddWithValue("@SQBinLocName", CStr(flxImport.Item(i, 11)))

                                Using dr2 = sqlCmd2.ExecuteReader()
                                    If dr2.HasRows Then
                                        dr2.Read()
                                        If dr2(0) Then
                                            strToBin = dr2(1)
                                            lngToBin = dr2(2)
                                        End If
                                    End If
                                    dr2.Close()
                                End Using
                                If strToBin = "" Then
                                    Dim strWarning As String = "To Bin (" & flxImport.Item(i, 11) & ") Not found for this Item (" & flxImport.Item(i, 1) & ")."
                                    Throw New ImportArgumentException(strWarning)
                                End If
                            End If

                            Dim sqlCmd5 As SqlCommand
                            Dim zRow As Row

                            If Not IsNothing(flxImport.Item(i, 1)) Then
                                ' Reads the item's serial flag and its serial type's method flag,
                                ' with the method treated as 0 when the item has no serial type.
                                ' If no row is found, both stay False.
                                sqlCmd5 = New SqlCommand("SELECT tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart) AND tblInv.intType = 1 AND tblInv.bitInactive = 0", mSystemVariables.cn)
                                sqlCmd5.Parameters.AddWithValue("@SQPart", CStr(flxImport.Item(i, 1)))
                                Using dr5 = sqlCmd5.ExecuteReader
                                    If dr5.HasRows Then
                                        dr5.Read()
                                        blnSerial = dr5(0)
                                        blnSerialLotNum = dr5(1)
                                    End If
                                    dr5.Close()
                                End Using
                            End If


                            ' Copies the sheet values into the fixed transfer-grid layout. Column
                            ' 18 records the import line, and column 19 keeps a second copy of the
                            ' quantity.
                            zRow = flxTransfer.Rows.Add
                            zRow.Item(18) = intImportLine
                            zRow.Item(0) = CStr(flxImport.Item(i, 1)) 'strPartNumber
                            zRow.Item(2) = CStr(flxImport.Item(i, 2)) 'decQty
                            zRow.Item(19) = CStr(flxImport.Item(i, 2))
                            zRow.Item(1) = CStr(flxImport.Item(i, 3)) 'strDesc
                            zRow.Item(7) = CStr(flxImport.Item(i, 4)) 'decUnitCost
                            zRow.Item(8) = CStr(flxImport.Item(i, 5)) 'decAmount
                            zRow.Item(3) = CStr(flxImport.Item(i, 10))    'strFromBinLocName
                            zRow.Item(4) = CStr(flxImport.Item(i, 11))    'strToBinLocName
                            zRow.Item(5) = CStr(flxImport.Item(i, 9))     'strStockUnit
                            ' Only items with both flags set are marked for serial/lot assignment.
                            ' Column 10 is the flag that the second pass reads, and column 9 shows
                            ' the status text.
                            If blnSerial And blnSerialLotNum Then
                                zRow.Item(9) = "Unassigned"
                                zRow.Item(10) = True
                            Else
                                zRow.Item(10) = False
                            End If
                            ' A bin found by lookup replaces the sheet's bin text with its code
                            ' and stores its ID in column 14 or 15. With no bin found, the sheet
                            ' text stays and the ID column is left empty.
                            If lngBin > 0 Then
                                zRow.Item(3) = strBin
                                zRow.Item(14) = lngBin
                            End If
                            If lngToBin > 0 Then
                                zRow.Item(4) = strToBin
                                zRow.Item(15) = lngToBin
                            End If
                            ' Runs only after the row's cells and bin IDs are filled, and receives
                            ' the index of the row just added.
                            UpdatebinForImport(intImportLine)

                            intImportLine = intImportLine + 1
                        End If
                    End If
                End If
            Next i
            ' Second pass: for each row flagged in column 10, serial sheet rows with the same part
            ' number, the same From Bin text (column 3) and a blank or matching location are
            ' collected into a new clSerialNumbers.
            For i As Integer = 1 To flxTransfer.Rows.Count - 1
                Dim strSQL As String = String.Empty
                If CBool(flxTransfer.Item(i, 10)) Then
                    Try

                        Dim curQuantity As Decimal = 0
                        ' A fresh collection is created for each flagged row, and the form field
                        ' holds the one most recently built.
                        oSerialNumbers = New clSerialNumbers
                        For a As Integer = 1 To flxImportSN.Rows.Count - 1
                            Try
                                Dim sqlCmd2 As SqlCommand

                                ' Three nested conditions select a serial row: location first,
                                ' then bin text, then part number. The comparisons ignore case.
                                If StrComp(cboFromLoc.Text, flxImportSN.Item(a, 5), CompareMethod.Text) = 0 OrElse CStr(flxImportSN.Item(a, 5)) Is Nothing Then
                                    If StrComp(flxTransfer.Item(i, 3), flxImportSN.Item(a, 6), CompareMethod.Text) = 0 Then
                                        If StrComp(flxTransfer.Item(i, 0), flxImportSN.Item(a, 1), CompareMethod.Text) = 0 Then

                                            ' The inner Finally closes the shared connection after
                                            ' every serial row, so it has to be reopened before
                                            ' each lookup here.
                                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                                            Dim intType As Integer = 0
                                            strSQL = "EA"
                                            Dim blnExpiryDate As Boolean = False
                                            Dim strInvSerialType As String = ""

                                            ' Looks up the serial type (0 when none), whether
                                            ' expiry dates are tracked, the buy unit, and the
                                            ' serial type name, each with an ISNULL default.
                                            sqlCmd2 = New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.strInvSerialType,'') FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", mSystemVariables.cn)
                                            sqlCmd2.Parameters.AddWithValue("@SQPart", CStr(flxTransfer.Item(i, 0)))
                                            Using dr2 = sqlCmd2.ExecuteReader
                                                dr2.Read()
                                                intType = dr2(0)
                                                blnExpiryDate = dr2(1)
                                                strSQL = dr2(2)
                                                strInvSerialType = dr2(3)
                                                dr2.Close()
                                            End Using

                                            ' The unit given to the serial entry is the transfer
                                            ' row's stock unit from column 5.
                                            strSQL = flxTransfer.Item(i, 5)

                                            Dim zSerialNumber As New clSerialNumber
                                            zSerialNumber.SerialNumber = flxImportSN.Item(a, 2)
                                            zSerialNumber.Location = cboFromLoc.Text
                                            ' For type 0, each sheet row counts as one unit
                                            ' whatever its quantity: +1 with entry quantity 1, or
                                            ' -1 with entry quantity 0 when negative. For other
                                            ' types, the entry holds the absolute quantity while
                                            ' curQuantity adds the signed value. For example, lot
                                            ' rows of 5 and 3 give curQuantity 8.
                                            If CDec(flxImportSN.Item(a, 3)) < 0 Then
                                                If intType = 0 Then
                                                    zSerialNumber.Quantity = 0
                                                    curQuantity += -1
                                                Else
                                                    zSerialNumber.Quantity = CDec(flxImportSN.Item(a, 3)) * -1
                                                    curQuantity += CDec(flxImportSN.Item(a, 3))
                                                End If
                                            Else
                                                If intType = 0 Then
                                                    zSerialNumber.Quantity = 1
                                                    curQuantity += 1
                                                Else
                                                    zSerialNumber.Quantity = flxImportSN.Item(a, 3)
                                                    curQuantity += CDec(flxImportSN.Item(a, 3))
                                                End If
                                            End If
                                            zSerialNumber.Unit = strSQL
                                            ' The bin name comes from the serial sheet, but the
                                            ' bin ID is the From Bin ID stored in column 14 during
                                            ' the first pass.
                                            zSerialNumber.Bin = flxImportSN.Item(a, 6)
                                            zSerialNumber.BinID = flxTransfer.Item(i, 14)
                                            ' The sheet's expiry date is used only when the serial
                                            ' type tracks expiry and the cell is non-empty. Every
                                            ' other case gets the current date.
                                            If blnExpiryDate Then
                                                If flxImportSN.Item(a, 4) Is Nothing Then
                                                    zSerialNumber.ExpiryDate = Date.Now
                                                ElseIf Len(flxImportSN.Item(a, 4)) > 0 Then
                                                    zSerialNumber.ExpiryDate = flxImportSN.Item(a, 4)
                                                Else
                                                    zSerialNumber.ExpiryDate = Date.Now
                                                End If
                                            Else
                                                zSerialNumber.ExpiryDate = Date.Now
                                            End If

                                            zSerialNumber.ExpiryDateExists = blnExpiryDate
                                            zSerialNumber.SerialLotType = intType
                                            zSerialNumber.InvSerialType = strInvSerialType
                                            ' LineNumber ties the entry to its flxTransfer row
                                            ' index.
                                            zSerialNumber.LineNumber = i
                                            zSerialNumber.OldSerialNumber = ""
                                            zSerialNumber.OldQuantity = 0
                                            zSerialNumber.OldExpiryDate = Date.Now
                                            ' The check is on the running total after this row.
                                            ' For example, lots of +5 then -5 leave the second
                                            ' entry out of the collection, although both still
                                            ' counted toward curQuantity.
                                            If curQuantity <> 0 Then
                                                oSerialNumbers.Add(zSerialNumber)
                                            End If

                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                ' An error on one serial row is shown and stops the scan for this
                                ' transfer row. The entries collected so far still go to the
                                ' quantity check below.
                                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                Exit For
                            Finally
                                Try
                                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                                Catch
                                End Try
                            End Try
                        Next
                        ' The collection is attached only when it is non-empty and its total
                        ' equals the row quantity exactly. For example, a quantity of 8 with lots
                        ' of 5 and 3 becomes Assigned, while lots of 5 alone leave the row
                        ' Unassigned with no collection attached.
                        If oSerialNumbers.Count > 0 And CDec(flxTransfer.Item(i, 2)) = curQuantity Then
                            flxTransfer.Rows(i).UserData = oSerialNumbers
                            flxTransfer.Item(i, 9) = "Assigned"
                        Else
                            flxTransfer.Rows(i).UserData = Nothing
                            flxTransfer.Item(i, 9) = "Unassigned"
                        End If
                    Catch ex As Exception
                        ' A failure outside the per-row scan zeroes the row's quantity and marks
                        ' it Unassigned, and processing continues with the next row.
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        flxTransfer.Item(i, 2) = 0D
                        flxTransfer.Item(i, 9) = "Unassigned"
                    End Try
                End If
            Next
            ' With no department found in any accepted row, the first combo entry is selected.
            If dep = 0 Then
                Me.cboDepartment.SelectedIndex = 0
            Else
                ' Entry 0 is skipped. Each other entry's text up to the first space must parse
                ' as an integer. If several entries match, the last one wins.
                For k As Integer = 1 To Me.cboDepartment.Items.Count - 1
                    If CInt(Split(Me.cboDepartment.Items.Item(k), " ")(0)) = dep Then
                        Me.cboDepartment.SelectedIndex = k
                    End If
                Next k
                ' A department read from the sheet that matches no combo entry rejects the import.
                If cboDepartment.SelectedIndex < 0 Then Throw New ImportArgumentException("Invalid Department: " & dep)
            End If

            ' Totals and the trailing new-row check run only after all rows and serial assignments
            ' are in place.
            CalcTotals()
            ValidateGridAddNewIfNeeded()

        Catch ex As Exception

            ' On any failure, the import grids are reset to a single fixed column and the form is
            ' cleared through the New button. This discards every row added so far.
            flxImport.Rows.Count = 1
            flxImport.Cols.Count = 1
            flxImport.Cols.Fixed = 1

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 1
            flxImportSN.Cols.Fixed = 1

            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnNew.PerformClick()
        Finally
            ' This always runs, including after a cancelled dialog, so the cursor is restored and
            ' the shared connection is closed. Any error raised while closing is ignored.
            Me.Cursor = Cursors.Default
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
