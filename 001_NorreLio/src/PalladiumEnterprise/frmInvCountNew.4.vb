' Imports an inventory count from an Excel workbook into the count grid flxAdjustment. The
' "Adjustment" and "Serial Lot Num" sheets are first loaded into the staging grids flxImportAdj
' and flxImportSN and their headers are checked. Three passes over the Adjustment rows then run in
' order: the first asks the merge questions, the second adds missing part/bin rows, and the third
' writes count quantities, building serial/lot collections from the second sheet with lookups over
' the shared connection cn. The form state blnImportInProgress, blnSNLotCancelled and
' oSerialNumbers is shared with the rest of the form. The grid's trailing entry row is removed
' before the import and re-added in Finally on every exit.
Imports System.Data.SqlClient
Imports System.IO
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.DAL
Imports NorreLio.Controls
Imports NorreLio.ViewModels
Imports NorreLio.Views
Imports NorreLio.BusinessService

Imports NorreLio.Palladium.Security
Imports NorreLio.Palladium.Entities


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits Form


    ''' <summary>
    ''' Each sheet row is applied only when its location matches cboLocation and its category
    ''' matches cboCategory, or the category is "ALL". Header errors are raised as
    ''' ImportArgumentException and reported by the outer Catch.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        Try
            ' This stays True for the whole import and is cleared only in the outer Finally, so it
            ' covers early exits as well.
            blnImportInProgress = True
            'Comment Remove header and/or columns added previously from import
            flxImportAdj.Rows.Count = 1
            ' Setting the column count to zero also drops the row-number column that an earlier
            ' import inserted. That keeps the header checks aligned at columns 1 to 7 after the
            ' column is inserted again.
            flxImportAdj.Cols.Count = 0
            flxImportAdj.Cols.Fixed = 0

            flxImportSN.Rows.Count = 1
            flxImportSN.Cols.Count = 0
            flxImportSN.Cols.Fixed = 0

            'Comment Delete the Dummy Row
            flxAdjustment.Rows.Remove(flxAdjustment.Rows.Count - 1)

            ' Cancelling returns after the dummy row has been removed. The Finally block puts it
            ' back and clears the import flags.
            If ofdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            Dim strFileName As String
            strFileName = ofdExcel.FileName
            ' An OK result with an empty file name also ends the import, again through Finally.
            If Len(strFileName) = 0 Then Exit Sub

            Dim i As Int32
            Dim strPartNumCat As String

            'Comment This is copying the Adjustments tab
            flxImportAdj.LoadExcel(strFileName, "Adjustment", FileFlags.IncludeFixedCells)

            'Comment Insert a row count column to the front of the flex
            flxImportAdj.Cols.Insert(0)
            ' The inserted column shifts every sheet column right by one, so sheet column A
            ' becomes grid column 1. All the index checks below rely on this offset.
            flxImportAdj.Cols.Fixed = 1
            flxImportAdj.Cols(0).Width = 24
            flxImportAdj.Rows(0).Height = -1

            ' Row 0 holds the sheet's header row, so numbering starts at 1 for the first data row.
            For i = 1 To flxImportAdj.Rows.Count - 1
                flxImportAdj(i, 0) = i
                flxImportAdj.Rows(i).Height = -1
            Next

            'Comment This is copying the Serial Lot Num tab
            flxImportSN.LoadExcel(strFileName, "Serial Lot Num", FileFlags.IncludeFixedCells)

            'Comment Insert a row count column to the front of the flex
            flxImportSN.Cols.Insert(0)
            flxImportSN.Cols.Fixed = 1
            flxImportSN.Cols(0).Width = 24
            flxImportSN.Rows(0).Height = -1

            For i = 1 To flxImportSN.Rows.Count - 1
                flxImportSN(i, 0) = i
                flxImportSN.Rows(i).Height = -1
            Next

            'Check to see if there is an excel sheet is valid
            If flxImportAdj.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank And Is therefore rejected.")
            ' Each header must match exactly in this position, ignoring case. The first mismatch
            ' rejects the whole file before any grid row is touched.
            If StrComp("strLocName", flxImportAdj(0, 1), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Location) : Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCategory", flxImportAdj(0, 2), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Category): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPartNumber", flxImportAdj(0, 3), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strDesc", flxImportAdj(0, 4), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Description): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decOnHand", flxImportAdj(0, 5), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Stock On Hand): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decActual", flxImportAdj(0, 6), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Actual Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", flxImportAdj(0, 7), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")

            'Comment Remove Unneccessary Columns 
            For i = flxImportAdj.Cols.Count - 1 To 8 Step -1
                ' Columns are removed from the right so the indices still to be visited do not
                ' shift. Afterwards only columns 0 to 7 remain.
                flxImportAdj.Cols.Remove(i)
            Next

            'Check to see if there is an excel sheet is valid
            If flxImportSN.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' This sheet shares columns 1 to 3 and 7 with the Adjustment sheet. Columns 4 to 6
            ' hold the serial/lot number, its quantity and its expiry date.
            If StrComp("strLocName", flxImportSN(0, 1), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCategory", flxImportSN(0, 2), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Category): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPartNumber", flxImportSN(0, 3), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strSerialLotNum", flxImportSN(0, 4), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Serial / Lot Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decQty", flxImportSN(0, 5), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("dteExpiryDate", flxImportSN(0, 6), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Expiry Date): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBinLocName", flxImportSN(0, 7), vbTextCompare) <> 0 Then Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row) and is therefore rejected.")

            'Comment Remove Unneccessary Columns 
            For i = flxImportSN.Cols.Count - 1 To 8 Step -1
                flxImportSN.Cols.Remove(i)
            Next

            Dim strCat As String
            strCat = ""
            ' The first combo entry stands for every category. The later comparisons use
            ' vbTextCompare, so they ignore case whether or not UCase is applied.
            If cboCategory.SelectedIndex = 0 Then
                strCat = "ALL"
            Else
                strCat = cboCategory.Text
            End If

            ' The "shown" flag limits the merge question to one prompt per import. The "confirmed"
            ' flag later decides whether imported quantities are added to the existing counts or
            ' replace them.
            Dim blnShownMergeConfirm As Boolean
            Dim blnUserConfirmedMerge As Boolean
            blnShownMergeConfirm = False
            blnUserConfirmedMerge = False

            Dim x As Int32
            'Comment Loop through each line of the Excel Spreadsheet
            For x = 1 To flxImportAdj.Rows.Count - 1
                ' This first pass only asks questions and changes no grid values. It looks at
                ' every grid row with the same part number, whatever its bin.
                If StrComp(cboLocation.Text, flxImportAdj(x, 1), vbTextCompare) = 0 Then
                    If strCat = "ALL" Or StrComp(strCat, UCase(flxImportAdj(x, 2)), vbTextCompare) = 0 Then
                        Dim r As Int32
                        Dim r2 As Int32 = flxAdjustment.Rows.Count - 1
                        Dim y As Int32
                        For y = 1 To r2
                            If StrComp(flxAdjustment(y, 1), CStr(flxImportAdj(x, 3)), vbTextCompare) = 0 Then
                                ' The prompt appears only when a matching row already has a count
                                ' above zero. For example, an existing count of 0 for part A
                                ' triggers no question, while a count of 3 does.
                                If CDec(flxAdjustment(y, 6)) > 0 And blnShownMergeConfirm = False Then
                                    If MessageBox.Show("Stock Count Quantities already exist. Would you like " _
                                                        & "to Merge the Imported Quantities?", _
                                                        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                        MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                                        blnUserConfirmedMerge = True
                                    End If
                                    blnShownMergeConfirm = True
                                End If

                                ' This applies to a serial-tracked row (column 9) whose serials
                                ' are still "Unassigned". Answering Yes switches merging off for
                                ' the rest of the import, so all later quantities replace existing
                                ' ones. Answering No ends the import, and Finally restores the
                                ' entry row.
                                If blnUserConfirmedMerge And (CBool(flxAdjustment(y, 9)) And flxAdjustment(y, 8) = "Unassigned") Then
                                    If MessageBox.Show("Serial / Lot Number (" & flxAdjustment(y, 1) & ") hasn't been Assigned. Would you like to Continue and Overwrite the Existing Quantities?", _
                                                       Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                       MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                                        blnUserConfirmedMerge = False
                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next


            ' The appended column becomes index 8. It is set to 1 on a sheet row whose part and
            ' bin already have a row in the count grid.
            flxImportAdj.Cols.Insert(flxImportAdj.Cols.Count)

            ' Only sheet rows for the selected location and category are added, as in the pass
            ' below. An error on one sheet row is shown and the loop moves on to the next row.
            'Comment Loop through each line of the Excel Spreadsheet
            For x = 1 To flxImportAdj.Rows.Count - 1
                If Not (StrComp(cboLocation.Text, flxImportAdj(x, 1), vbTextCompare) = 0 AndAlso (strCat = "ALL" Or StrComp(strCat, UCase(flxImportAdj(x, 2)), vbTextCompare) = 0)) Then Continue For
                Try
                    ' This branch runs only while the grid has no data rows. Once a row has been
                    ' added, later sheet rows go to the matching branch.
                    If (flxAdjustment.Rows.Count - 1) = 0 Then
                        ' This runs when only the header row is left. The last row after
                        ' ValidateGridAddNewIfNeeded is taken as the new row to fill.
                        ValidateGridAddNewIfNeeded()
                        Dim intNewRow As Int32 = flxAdjustment.Rows.Count - 1
                        'Comment Set Part Number from grid
                        flxAdjustment(intNewRow, 1) = flxImportAdj(x, 3)
                        ' The part number is written and FlxAfterEdit is run for it before the bin
                        ' is written, then FlxAfterEdit runs again for the bin column. Columns 5
                        ' and 17 are preset before the part-number step runs.
                        flxAdjustment(intNewRow, 5) = 0D
                        ''Trigger Formula to Retrieve Other Information by Simulating User Action
                        flxAdjustment(intNewRow, 17) = False 'changed to false since the grid values needs to be updated when the serial number is assigned from the serial-lot form.
                        FlxAfterEdit(enumCountGrid.colPartNumber, intNewRow, False)
                        flxAdjustment(intNewRow, 3) = flxImportAdj(x, 7)
                        FlxAfterEdit(enumCountGrid.colBinLoc, intNewRow, False)
                    Else
                        ' A row is added only when no grid row matches on both part number (column
                        ' 1) and bin (column 3). For example, with grid rows A/B1 and B/B1, the
                        ' sheet row A/B2 matches none and is appended when r reaches the last row.
                        For r = 1 To flxAdjustment.Rows.Count - 1
                            If StrComp(flxAdjustment(r, 1), CStr(flxImportAdj(x, 3)), vbTextCompare) = 0 And StrComp(flxAdjustment(r, 3), CStr(flxImportAdj(x, 7)), vbTextCompare) = 0 Then

                                flxImportAdj(x, 8) = 1
                                Exit For
                            Else
                                ' The loop bound is evaluated once at the start, so the row
                                ' appended here is not revisited in this loop.
                                If r = (flxAdjustment.Rows.Count - 1) Then
                                    ValidateGridAddNewIfNeeded()
                                    Dim intNewRow As Int32 = flxAdjustment.Rows.Count - 1
                                    'Comment Set Part Number from grid
                                    flxAdjustment(intNewRow, 1) = flxImportAdj(x, 3)
                                    flxAdjustment(intNewRow, 5) = 0D
                                    ''Trigger Formula to Retrieve Other Information by Simulating User Action
                                    flxAdjustment(intNewRow, 17) = False 'changed to false since the grid values needs to be updated when the serial number is assigned from the serial-lot form.
                                    FlxAfterEdit(enumCountGrid.colPartNumber, intNewRow, False)
                                    flxAdjustment(intNewRow, 3) = flxImportAdj(x, 7)
                                    FlxAfterEdit(enumCountGrid.colBinLoc, intNewRow, False)
                                End If
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Dim er As Exception = ex
                    ErrorDialog.Show(er, Me, False)
                End Try
            Next

            'Comment Loop through each line of the Excel Spreadsheet
            For x = 1 To flxImportAdj.Rows.Count - 1
                ' This third pass writes quantities. For each sheet row, only the first grid row
                ' with the same part number that the branches below accept is updated, because of
                ' the Exit For statements.
                Try
                    If StrComp(cboLocation.Text, flxImportAdj(x, 1), vbTextCompare) = 0 Then
                        If strCat = "ALL" Or StrComp(strCat, UCase(flxImportAdj(x, 2)), vbTextCompare) = 0 Then
                            Dim r As Int32
                            ''Find if Part number is already in the Grid, then set quantity in grid
                            Dim r2 As Int32 = flxAdjustment.Rows.Count - 1
                            Dim y As Int32
                            For y = 1 To r2
                                If StrComp(flxAdjustment(y, 1), CStr(flxImportAdj(x, 3)), vbTextCompare) = 0 Then
                                    If StrComp(flxAdjustment(y, 3), CStr(flxImportAdj(x, 7)), vbTextCompare) = 0 Then
                                        '' Does this item have a serial number/lot tracking?
                                        If CBool(flxAdjustment(y, 9)) Then
                                            '--Added 30-11-2009
                                            Try
                                                ' cn is form-level and is opened for each
                                                ' serial-tracked row, then closed again in the inner
                                                ' Finally.
                                                If cn.State <> ConnectionState.Open Then cn.Open()
                                                Dim intSerAndLotTrk As Integer = 0
                                                Dim strPurchLookupUnit As String = "EA"
                                                Dim blnSerAndLotExpOK As Boolean = False

                                                ' The LEFT JOIN with ISNULL gives type 0 and no
                                                ' expiry tracking when a part has no serial type.
                                                ' Below, type 0 gives each serial number a quantity
                                                ' of 1, and any other type takes the quantity from
                                                ' the sheet.
                                                Using cm As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                                    cm.Parameters.AddWithValue("@SQPart", CStr(flxAdjustment(y, 1)))

                                                    Using r3 As SqlDataReader = cm.ExecuteReader
                                                        ' The Read result is not checked. If no tblInv row
                                                        ' matches, reading the columns throws, and the Catch
                                                        ' below sets the count to 0 and the status to
                                                        ' "Unassigned".
                                                        r3.Read()

                                                        intSerAndLotTrk = r3(0)
                                                        blnSerAndLotExpOK = r3(1)
                                                        strPurchLookupUnit = r3(2)

                                                        r3.Close()
                                                    End Using
                                                End Using

                                                ' The collection is new unless merging keeps the one
                                                ' already attached to the grid row, as below.
                                                oSerialNumbers = New clSerialNumbers()

                                                Dim dec As Decimal
                                                dec = 0
                                                ' When merging, the existing count and its
                                                ' collection are the starting point. For example, an
                                                ' existing count of 4 plus two new type-0 serials
                                                ' gives 6, and duplicates are checked against the
                                                ' serials already attached.
                                                If blnUserConfirmedMerge And (Not flxAdjustment.Rows(y).UserData Is Nothing) Then
                                                    dec = dec + CDec(flxAdjustment(y, 6))
                                                    oSerialNumbers = flxAdjustment.Rows(y).UserData
                                                End If

                                                Dim strBinLoc As String = ""
                                                Dim lngBinLoc As Long = 0
                                                ' The bin is resolved from the database: a blank
                                                ' sheet bin falls back to the part's default bin at
                                                ' this location, and a named bin is accepted only
                                                ' when that bin is allowed for the part.
                                                If flxImportAdj(x, 7) Is Nothing OrElse CStr(flxImportAdj(x, 7)).Length = 0 Then

                                                    Using cm As New SqlCommand("SELECT tblInvLocBin.strBinCode, tblInvExtBin.lngBinID " _
                                                                                    & "FROM tblInvExtBin " _
                                                                                    & "INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                                                    & "WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvExtBin.bitDefault = 1", cn)
                                                        cm.Parameters.AddWithValue("@SQPart", CStr(flxImportAdj(x, 3)))
                                                        cm.Parameters.AddWithValue("@SQLocName", cboLocation.Text)

                                                        Using r3 As SqlDataReader = cm.ExecuteReader

                                                            ' With no default bin, lngBinLoc stays 0, and the
                                                            ' grid bin is left unchanged further down.
                                                            If r3.HasRows Then
                                                                r3.Read()

                                                                strBinLoc = r3(0)
                                                                lngBinLoc = r3(1)
                                                            End If

                                                            r3.Close()
                                                        End Using
                                                    End Using

                                                Else
                                                    Using cm As New SqlCommand("SELECT tblInvExtBin.bitAllowed, tblInvLocBin.strBinCode, tblInvExtBin.lngBinID " _
                                                                               & "FROM tblInvExtBin " _
                                                                               & "INNER JOIN tblInvLocBin ON tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                                               & "WHERE tblInvExtBin.strPartNumber = @SQPart AND tblInvExtBin.strLocName = @SQLocName AND tblInvLocBin.strBinCode = @SQBinLocName", cn)
                                                        cm.Parameters.AddWithValue("@SQPart", CStr(flxImportAdj(x, 3)))
                                                        cm.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                                        cm.Parameters.AddWithValue("@SQBinLocName", CStr(flxImportAdj(x, 7)))

                                                        Using rdr As SqlDataReader = cm.ExecuteReader
                                                            If rdr.HasRows Then
                                                                rdr.Read()

                                                                ' A bin that exists for the part but has bitAllowed
                                                                ' false is ignored, exactly as if it were not found.
                                                                If CBool(rdr(0)) Then
                                                                    strBinLoc = rdr(1)
                                                                    lngBinLoc = rdr(2)
                                                                End If
                                                            End If

                                                            rdr.Close()
                                                        End Using
                                                    End Using
                                                End If

                                                ' After the user agrees to ignore duplicates once,
                                                ' later duplicates in this row's scan are skipped
                                                ' without asking again.
                                                Dim blnIgnoreDuplOrNegSerNums As Boolean
                                                blnIgnoreDuplOrNegSerNums = False
                                                Dim x2 As Int32
                                                ' Every row of the serial sheet is scanned for each
                                                ' serial-tracked grid row. Only rows with the same
                                                ' location, category, part and bin are taken.
                                                For x2 = 1 To flxImportSN.Rows.Count - 1
                                                    Dim blnDuplSerNumOrLot As Boolean
                                                    blnDuplSerNumOrLot = False

                                                    Try
                                                        If StrComp(cboLocation.Text, flxImportSN(x2, 1), vbTextCompare) = 0 Then
                                                            If strCat = "ALL" Or StrComp(strCat, UCase(flxImportSN(x2, 2)), vbTextCompare) = 0 Then
                                                                'Comment Set Part Number from grid
                                                                If StrComp(flxAdjustment(y, 1), CStr(flxImportSN(x2, 3)), vbTextCompare) = 0 AndAlso StrComp(flxAdjustment(y, 3), CStr(flxImportSN(x2, 7)), vbTextCompare) = 0 Then
                                                                    'serial numbers are unique
                                                                    'comment check to see if the serial/lot number was already added to another line
                                                                    If intSerAndLotTrk = 0 AndAlso oSerialNumbers.SerialNumberExists(CStr(flxImportSN(x2, 4))) Then
                                                                        ' Only type-0 numbers are checked for duplicates, so
                                                                        ' repeated lot numbers are accepted and each adds
                                                                        ' its quantity.
                                                                        blnDuplSerNumOrLot = True

                                                                        If blnIgnoreDuplOrNegSerNums = False Then
                                                                            ' Answering No ends the whole import at once. Rows
                                                                            ' already updated keep their new values, and Finally
                                                                            ' re-adds the entry row.
                                                                            If MessageBox.Show("Item (" & CStr(flxImportSN(x2, 3)) & "): Duplicate Serial Number Exists (" & CStr(flxImportSN(x2, 4)) & "). Would you like to Continue and Ignore Duplicate Serial Numbers?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                                                                                Exit Sub
                                                                            End If

                                                                            blnIgnoreDuplOrNegSerNums = True
                                                                        End If
                                                                    End If

                                                                    If Not blnDuplSerNumOrLot Then
                                                                        Dim oSerialNumber As New clSerialNumber

                                                                        oSerialNumber.SerialNumber = CStr(flxImportSN(x2, 4))
                                                                        oSerialNumber.Location = cboLocation.Text
                                                                        ' For example, three type-0 rows give three entries
                                                                        ' with quantity 1 each. A lot row with 12 in column
                                                                        ' 5 gives one entry of 12.
                                                                        If intSerAndLotTrk = 0 Then
                                                                            oSerialNumber.Quantity = 1
                                                                        Else
                                                                            oSerialNumber.Quantity = CDec(flxImportSN(x2, 5))
                                                                        End If
                                                                        oSerialNumber.Unit = strPurchLookupUnit
                                                                        ' When expiry is tracked, a blank or missing sheet
                                                                        ' date becomes the current time. When expiry is not
                                                                        ' tracked, the current time is always stored, and
                                                                        ' ExpiryDateExists records which case applied.
                                                                        If blnSerAndLotExpOK Then
                                                                            If flxImportSN(x2, 6) Is Nothing Then
                                                                                oSerialNumber.ExpiryDate = Date.Now
                                                                            Else
                                                                                'comment IsDate(flxImportSN(x2, 6)) would always return true as the value will automatically be converted if possible
                                                                                If (Len(flxImportSN(x2, 6)) > 0) Then 'we check if the length is > 0, then we convert the value to Date and add it to the object.
                                                                                    oSerialNumber.ExpiryDate = CDate(flxImportSN(x2, 6))
                                                                                Else
                                                                                    oSerialNumber.ExpiryDate = Date.Now
                                                                                End If
                                                                            End If
                                                                        Else
                                                                            oSerialNumber.ExpiryDate = Date.Now
                                                                        End If
                                                                        oSerialNumber.ExpiryDateExists = blnSerAndLotExpOK
                                                                        oSerialNumber.SerialLotType = intSerAndLotTrk
                                                                        oSerialNumber.Bin = CStr(flxImportSN(x2, 7))
                                                                        ' BinID is read from grid column 16 before the bin
                                                                        ' lookup result may replace that column further
                                                                        ' down.
                                                                        oSerialNumber.BinID = CLng(flxAdjustment(y, 16))

                                                                        'add Quantities together
                                                                        dec = dec + oSerialNumber.Quantity

                                                                        ' An entry is kept only while the running total is
                                                                        ' positive. For example, lot quantities 0, then 5,
                                                                        ' then -2 give totals 0, 5 and 3, so the first entry
                                                                        ' is dropped and the other two are added.
                                                                        If dec > 0 Then
                                                                            oSerialNumbers.Add(oSerialNumber)
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    Catch ex As Exception
                                                        Dim er As Exception = ex
                                                        ErrorDialog.Show(er, Me, False)
                                                        ' An error on one serial row stops the scan for this
                                                        ' grid row. Entries collected so far are still
                                                        ' applied below.
                                                        Exit For
                                                    End Try
                                                Next x2

                                                ' A positive total attaches the collection and marks
                                                ' the row "Assigned". Otherwise the row gets the
                                                ' sheet's Actual quantity with no serials attached.
                                                If dec > 0 Then
                                                    flxAdjustment.Rows(y).UserData = oSerialNumbers
                                                    flxAdjustment(y, 6) = dec
                                                    flxAdjustment(y, 8) = "Assigned"
                                                Else
                                                    flxAdjustment.Rows(y).UserData = Nothing
                                                    flxAdjustment(y, 6) = CDec(flxImportAdj(x, 6))
                                                    flxAdjustment(y, 8) = "Unassigned"
                                                End If

                                                ' The grid bin and bin ID are changed only when the
                                                ' database lookup found a bin.
                                                If lngBinLoc > 0 Then
                                                    flxAdjustment(y, 3) = strBinLoc
                                                    flxAdjustment(y, 16) = lngBinLoc
                                                End If
                                            Catch exp As Exception
                                                Dim er2 As Exception = exp
                                                ErrorDialog.Show(er2, Me, False)
                                                ' Any failure while building serials leaves the row
                                                ' at zero and "Unassigned", and the import moves on
                                                ' to the next sheet row.
                                                flxAdjustment(y, 6) = 0D
                                                flxAdjustment(y, 8) = "Unassigned"
                                            Finally
                                                Try
                                                    ' Errors while closing are swallowed, so they cannot
                                                    ' replace an error that is already being handled.
                                                    If cn.State <> ConnectionState.Closed Then
                                                        cn.Close()
                                                    End If
                                                Catch
                                                End Try
                                            End Try
                                        Else
                                            '--End Adding 30-11-2009
                                            If CDec(flxImportAdj(x, 6)) > 0 Then
                                                ' For example, an existing count of 5 and an
                                                ' imported 3 give 8 when merging, and 3 otherwise.
                                                If blnUserConfirmedMerge Then
                                                    flxAdjustment(y, 6) += CDec(flxImportAdj(x, 6))
                                                Else
                                                    flxAdjustment(y, 6) = CDec(flxImportAdj(x, 6))
                                                End If
                                            Else
                                                ' A zero or negative imported quantity sets the
                                                ' count to 0, even when merging. For example, -3
                                                ' gives 0.
                                                flxAdjustment(y, 6) = 0D
                                            End If
                                        End If

                                        ' FlxAfterEdit receives the form-level blnSNLotCancelled,
                                        ' which is reset to False in the outer Finally.
                                        FlxAfterEdit(enumCountGrid.colCountQuan, y, blnSNLotCancelled)
                                        Exit For
                                    Else
                                        ' When the bin differs but the sheet row has no bin, the
                                        ' quantity goes to the first grid row with this part
                                        ' number. A sheet row with a bin keeps searching for a bin
                                        ' match.
                                        If String.IsNullOrWhiteSpace(CStr(flxImportAdj(x, 7))) Then
                                            If CDec(flxImportAdj(x, 6)) > 0 Then
                                                If blnUserConfirmedMerge Then
                                                    flxAdjustment(y, 6) += CDec(flxImportAdj(x, 6))
                                                Else
                                                    flxAdjustment(y, 6) = CDec(flxImportAdj(x, 6))
                                                End If
                                            Else
                                                flxAdjustment(y, 6) = 0D
                                            End If
                                            FlxAfterEdit(enumCountGrid.colCountQuan, y, blnSNLotCancelled)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                Catch ex As Exception
                    Dim er As Exception = ex
                    ErrorDialog.Show(er, Me, False)
                End Try
            Next

            '--Added option to leave quantity blank and it will be forced to zero 09-02-2010
            'comment set empty row for counts to 0
            If optSetQtyZero.Checked Then
                ' Only rows whose count cell is still Nothing are changed. Rows that hold an
                ' explicit 0 or another value keep it.
                Dim x2 As Int32 = flxAdjustment.Rows.Count - 1
                For x = 1 To x2
                    If flxAdjustment(x, enumCountGrid.colCountQuan) Is Nothing Then
                        flxAdjustment(x, enumCountGrid.colCountQuan) = 0
                        FlxAfterEdit(enumCountGrid.colCountQuan, x, False)
                    End If
                Next x
            End If
            '--End added 09-02-2010

            'Comment Remove any rows without a part number
            Dim x3 As Int32
            ' Rows are removed from the bottom up so the remaining indices stay valid. This also
            ' drops rows that were added but never received a part number.
            For x3 = flxAdjustment.Rows.Count - 1 To 1 Step -1
                If flxAdjustment(x3, enumCountGrid.colPartNumber) Is Nothing OrElse CStr(flxAdjustment(x3, enumCountGrid.colPartNumber)).Length = 0 Then
                    flxAdjustment.Rows.Remove(x3)
                End If
            Next

            ' The grid is sorted only after the empty rows are gone, then
            ' ValidateGridAddNewIfNeeded runs here and again in Finally.
            flxAdjustment.Sort(SortFlags.Ascending, enumCountGrid.colPartNumber)

            ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ' ImportArgumentException from the header checks ends here, as does any error outside
            ' the per-row Try blocks. The message is shown and the grid keeps whatever was changed
            ' before the error.
            Dim er As Exception = ex
            ErrorDialog.Show(er, Me, False)
        Finally
            ' This runs on every exit, including the Exit Sub paths inside the loops. The entry row
            ' removed at the start is put back.
            ValidateGridAddNewIfNeeded()
            ' Both flags are reset on every exit, so a cancelled serial/lot state does not carry
            ' over into later edits.
            blnSNLotCancelled = False
            blnImportInProgress = False
        End Try
    End Sub

End Class
End Namespace
