' Imports a stock count from an Excel workbook into the count grid flxAdjustment for the location
' and category picked on the form. The click handler loads the "Adjustment" and "Serial Lot Num"
' sheets into two scratch grids and checks their header rows. It then makes three passes over the
' adjustment rows: it asks once whether to merge with counts already entered, adds grid rows for
' part and bin pairs not yet present, and writes the counted quantities, building serial or lot
' collections from the second sheet for tracked items. Tracked items also read their serial type,
' unit and bin through the shared connection cn, which is opened and closed around each such row.
' Columns are addressed by fixed index, so the sheets and flxAdjustment must keep the layout this
' handler assumes.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any ImportArgumentException or other error that escapes the passes reaches the outer Catch
    ''' and is shown through ErrorDialog, and the Finally block still runs. An Exit Sub after a
    ''' cancelled dialog or a No answer also goes through that Finally.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Try
            Dim strFileName As String

            ' Both scratch grids are cut down to one header row with no columns before the file
            ' dialog opens, so rows from an earlier import never mix with this one, even if the
            ' dialog is cancelled.
            flxImportAdj.Rows.Count = 1
            flxImportAdj.Cols.Count = 0
            flxImportAdj.Cols.Fixed = 0

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 0
            flxImportSN.Cols.Fixed = 0

            ' The entry row at the bottom of flxAdjustment is dropped, so the matching passes
            ' below compare and count only item rows.
            flxAdjustment.Rows.Remove(flxAdjustment.Rows.Count - 1)

            ' Cancelling the dialog or returning an empty name ends the import with both scratch
            ' grids already cleared.
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            strFileName = ofdExcel.FileName
            If Len(strFileName) = 0 Then Exit Sub

            ' Only visible cells of the Adjustment sheet are loaded; grid row 0 holds the sheet's
            ' top row, which is checked as the header further down.
            flxImportAdj.LoadExcel(strFileName, "Adjustment", FileFlags.VisibleOnly)

            ' A fixed column 0 is inserted for row numbers, which shifts every sheet column right
            ' by one, so the sheet's first column is read as column 1 below. Data rows are
            ' numbered 1, 2, 3 and so on, and a height of -1 returns each row to the grid's
            ' default height.
            flxImportAdj.Cols.Insert(0)
            flxImportAdj.Cols.Fixed = 1
            flxImportAdj.Cols(0).Width = 24

            flxImportAdj.Rows(0).Height = -1
            For i As Integer = 1 To flxImportAdj.Rows.Count - 1
                flxImportAdj(i, 0) = i
                flxImportAdj.Rows(i).Height = -1
            Next

            ' The serial sheet gets the same treatment: visible cells only, a fixed numbering
            ' column 0, and sheet columns starting at index 1.
            flxImportSN.LoadExcel(strFileName, "Serial Lot Num", FileFlags.VisibleOnly)

            flxImportSN.Cols.Insert(0)
            flxImportSN.Cols.Fixed = 1
            flxImportSN.Cols(0).Width = 24

            flxImportSN.Rows(0).Height = -1
            For i As Integer = 1 To flxImportSN.Rows.Count - 1
                flxImportSN(i, 0) = i
                flxImportSN.Rows(i).Height = -1
            Next

            ' With the numbering column inserted, a count of one or less means the sheet had no
            ' columns at all. Each check below throws ImportArgumentException into the outer
            ' Catch, so no counts have been written when a header is wrong.
            If flxImportAdj.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")

            ' Headers strLocName through strBinLocName must sit in columns 1 to 7 and are compared
            ' without regard to case; an empty header cell converts to an empty string and fails
            ' the match.
            If StrComp("strLocName", CStr(flxImportAdj(0, 1)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCategory", CStr(flxImportAdj(0, 2)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Category): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPartNumber", CStr(flxImportAdj(0, 3)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strDesc", CStr(flxImportAdj(0, 4)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Description): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decOnHand", CStr(flxImportAdj(0, 5)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Stock On Hand): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decActual", CStr(flxImportAdj(0, 6)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Actual Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", CStr(flxImportAdj(0, 7)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")
            ' Columns past 7 are dropped from the last one down, so each removal leaves the lower
            ' indexes unchanged. For example, a sheet with 10 data columns has Cols.Count 11, and
            ' columns 10, 9 and 8 are removed.
            For i As Integer = flxImportAdj.Cols.Count - 1 To 8 Step -1
                flxImportAdj.Cols.Remove(i)
            Next

            ' The serial sheet is checked the same way, with the serial or lot number in column 4,
            ' the quantity in 5 and the expiry date in 6.
            If flxImportSN.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")

            If StrComp("strLocName", CStr(flxImportSN(0, 1)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCategory", CStr(flxImportSN(0, 2)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Category): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPartNumber", CStr(flxImportSN(0, 3)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strSerialLotNum", CStr(flxImportSN(0, 4)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decQty", CStr(flxImportSN(0, 5)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("dteExpiryDate", CStr(flxImportSN(0, 6)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", CStr(flxImportSN(0, 7)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")
            For i As Integer = flxImportSN.Cols.Count - 1 To 8 Step -1
                flxImportSN.Cols.Remove(i)
            Next

            ' Index 0 of cboCategory stands for every category. Otherwise, each pass below uses
            ' only import rows whose column 2 matches the chosen text, ignoring case.
            Dim strSelectedCategory As String = ""
            If cboCategory.SelectedIndex = 0 Then
                strSelectedCategory = "ALL"
            Else
                strSelectedCategory = cboCategory.Text
            End If

            ' blnWarningMessageGiven limits the merge question to once per import, and
            ' blnMergeQuantities carries the answer into the third pass.
            Dim blnWarningMessageGiven As Boolean = False
            Dim blnMergeQuantities As Boolean = False

            ' The first pass matches on part number only. If any grid row for an imported part
            ' already has a count above zero, the user is asked once whether to merge. An empty
            ' count converts to zero and does not raise the question.
            For i As Integer = 1 To flxImportAdj.Rows.Count - 1
                If StrComp(cboLocation.Text, CStr(flxImportAdj(i, 1)), CompareMethod.Text) = 0 AndAlso (strSelectedCategory = "ALL" Or StrComp(strSelectedCategory, UCase(flxImportAdj(i, 2)), CompareMethod.Text) = 0) Then
                    For y As Integer = 1 To flxAdjustment.Rows.Count - 1
                        If StrComp(CStr(flxAdjustment(y, 0)), CStr(flxImportAdj(i, 3)), CompareMethod.Text) = 0 Then
                            If CDec(flxAdjustment(y, 4)) > 0 And blnWarningMessageGiven = False Then
                                If MessageBox.Show("Stock Count Quantities already exist. Would you like to Merge the Imported Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    blnMergeQuantities = True
                                End If
                                blnWarningMessageGiven = True
                            End If

                            ' When merging onto a tracked item whose serials are still Unassigned,
                            ' Yes turns merging off for the whole import so later rows overwrite,
                            ' and No leaves the import at once through the Finally block. Once
                            ' merging is off, this prompt cannot appear again.
                            If blnMergeQuantities And (CBool(flxAdjustment(y, 7)) And flxAdjustment(y, 6) = "Unassigned") Then
                                If MessageBox.Show("Serial / Lot Number (" & CStr(flxAdjustment(y, 0)) & ") hasn't been Assigned. Would you like to Continue and Overwrite the Existing Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                    blnMergeQuantities = False
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            ' An extra column 8 is appended to the import grid; the next pass sets it to 1 on
            ' import rows whose part and bin are already in flxAdjustment.
            flxImportAdj.Cols.Insert(flxImportAdj.Cols.Count)

            ' This pass adds a grid row for each import row for the selected location and category
            ' whose part and bin are not yet in the grid. An error on one import row is shown and
            ' the loop moves on to the next row.
            For i As Integer = 1 To flxImportAdj.Rows.Count - 1
                ' Rows for another location or an unselected category are skipped; the same filter
                ' is applied in every later pass.
                If Not (StrComp(cboLocation.Text, CStr(flxImportAdj(i, 1)), CompareMethod.Text) = 0 AndAlso (strSelectedCategory = "ALL" Or StrComp(strSelectedCategory, UCase(flxImportAdj(i, 2)), CompareMethod.Text) = 0)) Then Continue For
                Try
                    ' With only the header row left there is nothing to search, so the first
                    ' matching import row always creates a row. After that the grid has rows and
                    ' the search branch below is used.
                    If flxAdjustment.Rows.Count - 1 = 0 Then
                        ' The new row is taken to be the last one. The part goes into column 0 and
                        ' through FlxAfterEdit before the bin is written to column 2 and passed
                        ' through FlxAfterEdit in turn; columns 3 and 15 get 0 and False.
                        ValidateGridAddNewIfNeeded()
                        Dim intNewRow As Integer = flxAdjustment.Rows.Count - 1
                        flxAdjustment(intNewRow, 0) = flxImportAdj(i, 3)
                        flxAdjustment(intNewRow, 3) = 0D
                        flxAdjustment(intNewRow, 15) = False
                        FlxAfterEdit(0, intNewRow, False)

                        flxAdjustment(intNewRow, 2) = flxImportAdj(i, 7)
                        FlxAfterEdit(2, intNewRow, False)
                    Else
                        ' The grid is searched on part and bin together. The upper bound is fixed
                        ' when the loop starts, so a row added on the last step ends the search.
                        ' For example, with three item rows y runs from 1 to 3, and if none
                        ' matches, the new row becomes row 4.
                        For y As Integer = 1 To flxAdjustment.Rows.Count - 1
                            If StrComp(CStr(flxAdjustment(y, 0)), CStr(flxImportAdj(i, 3)), CompareMethod.Text) = 0 And StrComp(CStr(flxAdjustment(y, 2)), CStr(flxImportAdj(i, 7)), CompareMethod.Text) = 0 Then
                                flxImportAdj(i, 8) = 1
                                Exit For
                            End If
                            ' Reaching the last row without a match means the pair is new, so a
                            ' row is added in the same way as above.
                            If y = flxAdjustment.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded()
                                Dim intNewRow As Integer = flxAdjustment.Rows.Count - 1
                                flxAdjustment(intNewRow, 0) = flxImportAdj(i, 3)
                                flxAdjustment(intNewRow, 3) = 0D
                                flxAdjustment(intNewRow, 15) = False
                                FlxAfterEdit(0, intNewRow, False)

                                flxAdjustment(intNewRow, 2) = flxImportAdj(i, 7)
                                FlxAfterEdit(2, intNewRow, False)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            Next

            ' The third pass writes the counted quantity onto the first grid row with the same
            ' part and bin. Errors are caught for each import row, so one failure shows a dialog
            ' and the remaining rows still import.
            For i As Integer = 1 To flxImportAdj.Rows.Count - 1
                Try

                    If StrComp(cboLocation.Text, CStr(flxImportAdj(i, 1)), CompareMethod.Text) = 0 AndAlso (strSelectedCategory = "ALL" Or StrComp(strSelectedCategory, UCase(flxImportAdj(i, 2)), CompareMethod.Text) = 0) Then
                        For y As Integer = 1 To flxAdjustment.Rows.Count - 1

                            If StrComp(CStr(flxAdjustment(y, 0)), CStr(flxImportAdj(i, 3)), CompareMethod.Text) = 0 AndAlso StrComp(CStr(flxAdjustment(y, 2)), CStr(flxImportAdj(i, 7)), CompareMethod.Text) = 0 Then
                                ' Column 7 marks an item tracked by serial or lot number. Such
                                ' rows take their quantity from the serial sheet rather than from
                                ' the actual quantity column of the adjustment sheet.
                                If CBool(flxAdjustment(y, 7)) = True Then
                                    Try

                                        ' The shared connection is opened here and closed in the
                                        ' Finally below, including when a prompt further down ends
                                        ' the import with Exit Sub.
                                        If cn.State <> ConnectionState.Open Then cn.Open()

                                        Dim intSerialLotType As Integer = 0
                                        Dim strSerialLotUnit As String = "EA"
                                        Dim blnSerialLotTrackExpiry As Boolean = False
                                        Dim decTotal As Decimal = 0

                                        ' Reads the serial type (0 when the item has none),
                                        ' whether expiry dates are tracked, and the buy unit. The
                                        ' result of Read is not checked, so a part missing from
                                        ' tblInv makes rdr(0) throw, and the row falls to the
                                        ' Catch that zeroes its count.
                                        Dim cmdSerialNumberType As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                        cmdSerialNumberType.Parameters.AddWithValue("@SQPart", CStr(flxAdjustment(y, 0)))

                                        Using rdr As SqlDataReader = cmdSerialNumberType.ExecuteReader()
                                            rdr.Read()
                                            intSerialLotType = CInt(rdr(0))
                                            blnSerialLotTrackExpiry = CBool(rdr(1))
                                            strSerialLotUnit = CStr(rdr(2))
                                            rdr.Close()
                                        End Using

                                        ' A fresh collection is used unless merging onto a row
                                        ' that already holds one. In that case the existing
                                        ' collection is reused and the total starts from the row's
                                        ' current count, so new serials are appended to it.
                                        oSerialNumbers = New clSerialNumbers

                                        If blnMergeQuantities = True And flxAdjustment.Rows(y).UserData IsNot Nothing Then
                                            decTotal += CDec(flxAdjustment(y, 4))
                                            oSerialNumbers = flxAdjustment.Rows(y).UserData
                                        End If

                                        ' lngNewQtyBinID stays 0 when no bin is found, and the
                                        ' grid row's bin is then left as it was.
                                        Dim strNewQtyBin As String = ""
                                        Dim lngNewQtyBinID As Long = 0

                                        ' With no bin in the import row, the item's default bin at
                                        ' this location is used.
                                        If flxImportAdj(i, 7) Is Nothing OrElse CStr(flxImportAdj(i, 7)).Length = 0 Then
                                            Dim cmdBinDefault As New SqlCommand("SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1", cn)
                                            cmdBinDefault.Parameters.AddWithValue("@SQPart", CStr(flxImportAdj(i, 3)))
                                            cmdBinDefault.Parameters.AddWithValue("@SQLocName", cboLocation.Text)

                                            Using rdr As SqlDataReader = cmdBinDefault.ExecuteReader()
                                                If rdr.HasRows Then
                                                    rdr.Read()
                                                    strNewQtyBin = CStr(rdr(0))
                                                    lngNewQtyBinID = CLng(rdr(1))
                                                End If
                                                rdr.Close()
                                            End Using
                                        Else
                                            ' A bin named in the import row is used only if it is
                                            ' set up for this item at this location and bitAllowed
                                            ' is true.
                                            Dim cmdBinSearch As New SqlCommand("SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID FROM tblInvExtBin INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName", cn)
                                            cmdBinSearch.Parameters.AddWithValue("@SQPart", CStr(flxImportAdj(i, 3)))
                                            cmdBinSearch.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                            cmdBinSearch.Parameters.AddWithValue("@SQBinLocName", CStr(flxImportAdj(i, 7)))

                                            Using rdr As SqlDataReader = cmdBinSearch.ExecuteReader()
                                                If rdr.HasRows Then
                                                    rdr.Read()
                                                    If CBool(rdr(0)) = True Then
                                                        strNewQtyBin = CStr(rdr(1))
                                                        lngNewQtyBinID = CLng(rdr(2))
                                                    End If
                                                End If
                                                rdr.Close()
                                            End Using
                                        End If

                                        ' blnDuplicateWarningShown limits the duplicate prompt to
                                        ' one per grid row; later duplicates for that row are
                                        ' skipped without asking.
                                        Dim blnDuplicateWarningShown As Boolean = False
                                        For z As Integer = 1 To flxImportSN.Rows.Count - 1
                                            Try
                                                Dim blnDuplicateSerialFound As Boolean = False
                                                ' A serial sheet row applies only when its location,
                                                ' category, part and bin all match this grid row.
                                                ' The bin is compared with the grid's column 2 as it
                                                ' stood before this pass changes it.
                                                If StrComp(cboLocation.Text, CStr(flxImportSN(z, 1)), CompareMethod.Text) = 0 AndAlso (strSelectedCategory = "ALL" Or StrComp(strSelectedCategory, UCase(flxImportSN(z, 2)), CompareMethod.Text) = 0) AndAlso StrComp(CStr(flxAdjustment(y, 0)), CStr(flxImportSN(z, 3)), CompareMethod.Text) = 0 AndAlso StrComp(CStr(flxAdjustment(y, 2)), CStr(flxImportSN(z, 7)), CompareMethod.Text) = 0 Then
                                                    ' Duplicates are looked for only when the serial
                                                    ' type is 0, and are checked against the collection
                                                    ' being built, which includes the reused serials
                                                    ' when merging. Answering No leaves the whole
                                                    ' import, and the Finally below still closes the
                                                    ' connection.
                                                    If intSerialLotType = 0 AndAlso oSerialNumbers.SerialNumberExists(CStr(flxImportSN(z, 4))) Then
                                                        blnDuplicateSerialFound = True

                                                        If blnDuplicateWarningShown = False Then
                                                            If MessageBox.Show("Item (" & CStr(flxImportSN(z, 3)) & "): Duplicate Serial Number Exists (" & CStr(flxImportSN(z, 4)) & "). Would you like to Continue and Ignore Duplicate Serial Numbers?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
                                                            blnDuplicateWarningShown = True
                                                        End If
                                                    End If

                                                    If blnDuplicateSerialFound = False Then
                                                        Dim oSerialNumber As New clSerialNumber
                                                        oSerialNumber.SerialNumber = CStr(flxImportSN(z, 4))
                                                        oSerialNumber.Location = cboLocation.Text

                                                        ' Type 0 counts each serial as one unit; any other
                                                        ' type takes its quantity from column 5 of the
                                                        ' serial sheet.
                                                        If intSerialLotType = 0 Then
                                                            oSerialNumber.Quantity = 1
                                                        Else
                                                            oSerialNumber.Quantity = CDec(flxImportSN(z, 5))
                                                        End If

                                                        oSerialNumber.Unit = strSerialLotUnit

                                                        ' Expiry is read from column 6 only when the item
                                                        ' tracks expiry and the cell is not empty; in every
                                                        ' other case the current date and time is stored.
                                                        If blnSerialLotTrackExpiry = True Then
                                                            If flxImportSN(z, 6) Is Nothing Then
                                                                oSerialNumber.ExpiryDate = Date.Now
                                                            ElseIf Len(flxImportSN(z, 6)) > 0 Then
                                                                oSerialNumber.ExpiryDate = CDate(flxImportSN(z, 6))
                                                            Else
                                                                oSerialNumber.ExpiryDate = Date.Now
                                                            End If
                                                        Else
                                                            oSerialNumber.ExpiryDate = Date.Now
                                                        End If

                                                        oSerialNumber.ExpiryDateExists = blnSerialLotTrackExpiry
                                                        oSerialNumber.SerialLotType = intSerialLotType
                                                        oSerialNumber.Bin = CStr(flxImportSN(z, 7))
                                                        ' BinID comes from column 14 of the grid row, which
                                                        ' still holds the bin in use before the lookup above
                                                        ' is applied.
                                                        oSerialNumber.BinID = CLng(flxAdjustment(y, 14))

                                                        ' decTotal is a running sum, so a line is added only
                                                        ' if the total after it is above zero. For example,
                                                        ' lot quantities 0, 5 and -2 give totals 0, 5 and 3:
                                                        ' the first line is left out and the other two are
                                                        ' added.
                                                        decTotal += oSerialNumber.Quantity

                                                        If decTotal > 0 Then
                                                            oSerialNumbers.Add(oSerialNumber)
                                                        End If
                                                    End If
                                                End If
                                            Catch ex As Exception
                                                ' A failure on one serial line shows the error and
                                                ' stops reading further lines for this grid row;
                                                ' lines already added are kept.
                                                ErrorDialog.Show(ex, Me, False)
                                                Exit For
                                            End Try
                                        Next

                                        ' A positive total marks the row Assigned and stores the
                                        ' collection on it; for example, an existing count of 3
                                        ' merged with two new serial numbers gives 5. Otherwise
                                        ' the row is Unassigned and takes the actual quantity from
                                        ' column 6 of the Adjustment sheet.
                                        If decTotal > 0 Then
                                            flxAdjustment.Rows(y).UserData = oSerialNumbers
                                            flxAdjustment(y, 4) = decTotal
                                            flxAdjustment(y, 6) = "Assigned"
                                        Else
                                            flxAdjustment.Rows(y).UserData = Nothing
                                            flxAdjustment(y, 4) = CDec(flxImportAdj(i, 6))
                                            flxAdjustment(y, 6) = "Unassigned"
                                        End If

                                        ' The bin found above replaces the grid row's bin name and
                                        ' ID only after the serial lines have been built.
                                        If lngNewQtyBinID > 0 Then
                                            flxAdjustment(y, 2) = strNewQtyBin
                                            flxAdjustment(y, 14) = lngNewQtyBinID
                                        End If
                                    Catch ex As Exception
                                        ' Any error for a tracked item leaves the row with a zero
                                        ' count and marks it Unassigned.
                                        ErrorDialog.Show(ex, Me, False)
                                        flxAdjustment(y, 4) = 0D
                                        flxAdjustment(y, 6) = "Unassigned"
                                    Finally
                                        Try
                                            ' Errors while closing are ignored, so they cannot
                                            ' replace the error already shown.
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch
                                        End Try
                                    End Try

                                Else
                                    ' Untracked items take column 6 of the Adjustment sheet
                                    ' directly. Merging adds it to the current count, so 4 plus 6
                                    ' gives 10, while without merging the 6 replaces the 4. Zero
                                    ' or a negative value sets the count to 0 in both cases.
                                    If CDec(flxImportAdj(i, 6)) > 0 Then
                                        If blnMergeQuantities Then
                                            flxAdjustment(y, 4) += CDec(flxImportAdj(i, 6))
                                        Else
                                            flxAdjustment(y, 4) = CDec(flxImportAdj(i, 6))
                                        End If
                                    Else
                                        flxAdjustment(y, 4) = 0D
                                    End If
                                End If

                                ' Both kinds of item are passed to FlxAfterEdit for column 4. The
                                ' search then stops at the first matching row, so several import
                                ' rows with the same part and bin all land on that one row.
                                FlxAfterEdit(4, y, blnSNLotCancelled)

                                Exit For
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            Next

            ' With optSetQtyZero checked, rows that received no count are set to 0 and passed to
            ' FlxAfterEdit. Rows already set to 0 above are not Nothing and are left alone.
            If optSetQtyZero.Checked Then
                For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                    If flxAdjustment(i, 4) Is Nothing Then
                        flxAdjustment(i, 4) = 0
                        FlxAfterEdit(4, i, False)
                    End If
                Next
            End If

            ' Rows without a part number are removed from the bottom up, so each removal does not
            ' shift the rows still to be checked.
            For i As Integer = flxAdjustment.Rows.Count - 1 To 1 Step -1
                If flxAdjustment(i, 0) Is Nothing OrElse CStr(flxAdjustment(i, 0)).Length = 0 Then
                    flxAdjustment.Rows.Remove(i)
                End If
            Next

            ' Sorting on column 0 happens before ValidateGridAddNewIfNeeded runs, so any row it
            ' adds is not moved by the sort.
            flxAdjustment.Sort(SortFlags.Ascending, 0)
            ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' blnSNLotCancelled, which the third pass hands to FlxAfterEdit, is cleared on every
            ' exit.
            blnSNLotCancelled = False
            ' The entry row removed at the start is put back on every exit.
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub

End Class
End Namespace
