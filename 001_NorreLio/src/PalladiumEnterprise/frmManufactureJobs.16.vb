' Writes fixed-width scale export files, one per work-centre grid row, and fills grid cells with
' stock unit, cost and BOM revision data for the manufacture job form. The export builds each file
' from three grids (work centres, by-products, inventory) plus lookups on the form's shared
' connection cn: H lines first, then L lines, then a single F footer. Lot- and serial-managed
' parts are spread over stock rows, while other parts get one line. Every method opens cn only if
' it is not already open and closes it in its Finally. Option Strict Off lets the code index grid
' cells and reader values as Object and pass Decimals to InStr without casts.
Option Strict Off
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens cn once before the loop and relies on each reader being closed before the next command
    ''' runs, because a SqlConnection allows only one open reader unless multiple active result sets
    ''' are enabled.
    ''' </summary>
    Private Sub ScaleExport()
        'This Function Create the Text File to Export Scale Data
        'Start Function Code
        Cursor = Cursors.WaitCursor
        Try
            Windows.Forms.MessageBox.Show("Creating Scale Files (.dat).", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Starts at row 1 because row 0 of the grid is its header row.
            For intWorkCentres As Integer = 1 To flxWorkCentres.Rows.Count - 1
                ' Drops the first three characters of the document number, so text shorter than
                ' three characters throws and ends the whole export. For example, "ABC1234" with
                ' work centre "MIX" gives "1234MIX.dat".
                Dim strFileName As String = CStr(txtDocNumber.Text.Substring(3)) & CStr(flxWorkCentres(intWorkCentres, 1)) & ".dat"
                Dim intRecCount As Long = 0
                Dim decWeight As Decimal = 0D
                ' CreateText overwrites any existing file, so two work-centre rows with the same
                ' value leave only the last file.
                Using PHFile As IO.StreamWriter = IO.File.CreateText(strScaleFolder & "\" & strFileName)
                    'H Records
                    For intByProdcuts As Integer = 1 To flxByProducts.Rows.Count - 1
                        Dim strRecord As String = String.Empty
                        strRecord = "H" 'Header indicator
                        strRecord &= txtDocNumber.Text.Substring(3).PadRight(9) 'Job Number
                        ' PadRight pads but never cuts, so a value longer than its width makes
                        ' this record wider than the fixed layout.
                        strRecord &= CStr(flxByProducts(intByProdcuts, 1)).PadRight(50) 'By-Product
                        strRecord &= CStr(flxWorkCentres(intWorkCentres, 1)).PadRight(40) 'Work Center
                        PHFile.WriteLine(strRecord)
                        intRecCount += 1
                    Next

                    'L & P Records
                    Dim intRowNo As Integer = 0
                    ' Inventory rows are matched to the current work centre by column 7, ignoring
                    ' case.
                    For intInventoryRows As Integer = 1 To flxInventory.Rows.Count - 1
                        Dim strRecord As String = String.Empty
                        ' The counter grows for every inventory row, matched or not, so the line
                        ' number gives the row's position in the grid rather than a count of the
                        ' lines written.
                        intRowNo += 1
                        If StrComp(CStr(flxWorkCentres(intWorkCentres, 1)), CStr(flxInventory(intInventoryRows, 7)), vbTextCompare) = 0 Then
                            strRecord = "L" 'Line indicator
                            ' Keeps only the first two digits: row 7 gives "07", but row 123 gives
                            ' "12".
                            strRecord &= CStr(intRowNo).PadLeft(2, "0").Substring(0, 2) 'Line number
                            strRecord &= CStr(flxInventory(intInventoryRows, 2)).PadRight(25) 'Part Number
                            strRecord &= CStr(flxInventory(intInventoryRows, 3)).PadRight(50) 'Description
                            strRecord &= txtReference.Text.PadRight(20)
                            Dim decQuantity As Decimal = CDec(flxInventory(intInventoryRows, 8))
                            Dim blnSerials As Boolean = False
                            Dim intInvType As Integer = 0
                            ' A row here means the part has a serial type. Its intType then
                            ' chooses the lot-table query (1) or the serial-table query (any other
                            ' value).
                            Dim dr As New SqlCommand("SELECT TYP.intType FROM tblInv INV (NOLOCK) INNER JOIN tblInvSerialTypes TYP (NOLOCK) ON INV.strInvSerialType = TYP.strInvSerialType WHERE INV.strPartNumber = @SQPartNumber", cn)
                            dr.Parameters.AddWithValue("@SQPartNumber", CStr(flxInventory(intInventoryRows, 2)))
                            Using PHReader = dr.ExecuteReader
                                If Not PHReader.HasRows Then
                                    blnSerials = False
                                Else
                                    PHReader.Read()
                                    blnSerials = True
                                    intInvType = CInt(PHReader(0))
                                End If
                                PHReader.Close()
                            End Using
                            ' Parts with no serial type get a single L line holding the full grid
                            ' quantity, with blank lot, reserved and expiry fields.
                            If blnSerials = False Then
                                'Non Serial Managed
                                'Lot No
                                strRecord &= String.Empty.PadRight(50)
                                'Batch Code
                                Dim ds As New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocName", cn)
                                ds.Parameters.AddWithValue("@SQPartNumber", CStr(flxInventory(intInventoryRows, 2)))
                                ds.Parameters.AddWithValue("@SQLocName", CStr(flxInventory(intInventoryRows, 4)))
                                ' ExecuteScalar returns Nothing when no stock row exists for the
                                ' part at that location, and CDec turns that into 0.
                                Dim decAvailable As Decimal = CDec(ds.ExecuteScalar)
                                ' Quantities are written as nine digits. A value whose text has no
                                ' point is written as it is: 12 becomes "000000012". Otherwise it
                                ' is multiplied by 100 and cut at the point: 12.5 becomes
                                ' "000001250". A database value 12.00 keeps its scale, so it too
                                ' takes this path and becomes "000001200".
                                If InStr(decAvailable, ".") = 0 Then
                                    strRecord &= CStr(decAvailable).PadLeft(9, "0").Substring(0, 9)
                                Else
                                    ' Digits past the second decimal place are dropped, not
                                    ' rounded: 3.456 becomes 345.600 and then "000000345". A value
                                    ' longer than nine digits keeps only its leading nine.
                                    strRecord &= CStr(decAvailable * 100).Substring(0, InStr(decAvailable * 100, ".") - 1).PadLeft(9, "0").Substring(0, 9)
                                End If
                                'Reserved
                                strRecord &= String.Empty.PadRight(10)
                                'Issued
                                strRecord &= String.Empty.PadLeft(9, "0")
                                'Requirement
                                If InStr(decQuantity, ".") = 0 Then
                                    strRecord &= CStr(decQuantity).PadLeft(9, "0").Substring(0, 9)
                                Else
                                    strRecord &= CStr(decQuantity * 100).Substring(0, InStr(decQuantity * 100, ".") - 1).PadLeft(9, "0").Substring(0, 9)
                                End If
                                'UOM
                                strRecord &= CStr(flxInventory(intInventoryRows, 5).PadRight(3)).Substring(0, 3)
                                'Expiry Date
                                strRecord &= String.Empty.PadRight(25)
                                PHFile.WriteLine(strRecord)
                                intRecCount += 1
                                ' The footer weight is the sum of the requirement quantities
                                ' written, and here that is the whole grid quantity.
                                decWeight += decQuantity
                            Else
                                ' The L prefix built so far (line number, part, description,
                                ' reference) is kept here, because strRecord is reused for the
                                ' stock-specific tail of each line.
                                Dim strRecord1 As String = strRecord
                                Dim dg As New SqlCommand("", cn)
                                If intInvType = 1 Then
                                    ' Lot query columns are lot number, quantity, expiry flag,
                                    ' expiry date, GRNNo and Density, taken from stock at the
                                    ' location with positive quantity, earliest expiry first.
                                    ' GRNNo and Density come from the latest receiving document
                                    ' that names this lot. If none does, they come from the latest
                                    ' such document for the part at all.
                                    dg.CommandText = "SELECT strLotNumber, decQty, bitExpiryDate, dteExpiryDate, CASE WHEN ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvLotExt.strLotNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') = '' THEN ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') ELSE ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvLotExt.strLotNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') END AS GRNNo, CASE WHEN ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvLotExt.strLotNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') = '' THEN ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') ELSE ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvLotExt.strLotNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') END AS Density FROM tblInvLotExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteExpiryDate, strLotNumber"
                                Else
                                    ' Serial query columns are serial number, quantity, GRNNo and
                                    ' Density. That is two fewer than the lot query, so the column
                                    ' indexes used below differ by type. The oldest updated serial
                                    ' is taken first. The fallback for GRNNo and Density joins no
                                    ' serial table.
                                    dg.CommandText = "SELECT strSerialNumber, decQty, CASE WHEN ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') = '' THEN ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') ELSE ISNULL((SELECT TOP 1 tblOrderDocPG.strOrdPGDocID FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') END AS GRNNo, CASE WHEN ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') = '' THEN ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') ELSE ISNULL((SELECT TOP 1 tblOrderDocPG.strField8 FROM tblOrderDocPG INNER JOIN tblOrderDocPGDT ON tblOrderDocPG.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo WHERE tblOrderDocPGDT.strPartNumber = @SQPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber ORDER BY tblOrderDocPGDT.strOrdPGDocID DESC),'') END AS Density FROM tblInvSerialExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteUpdatedDate, strSerialNumber"
                                End If
                                dg.Parameters.AddWithValue("@SQPartNumber", CStr(flxInventory(intInventoryRows, 2)))
                                dg.Parameters.AddWithValue("@SQLocation", CStr(flxInventory(intInventoryRows, 4)))
                                ' Each stock row read here becomes one L line, until the grid
                                ' quantity is used up or the rows run out.
                                Using drg = dg.ExecuteReader()
                                    Dim decReqQty As Decimal
                                    Do While drg.Read()
                                        ' Example of lot allocation: a need of 15 against lots of
                                        ' 10 and 8 writes 10, then 5, and stops.
                                        decReqQty = CDec(0)
                                        If intInvType = 1 Then
                                            If decQuantity <= CDec(drg(1)) Then
                                                decReqQty = decQuantity
                                                decQuantity = CDec(0)
                                            Else
                                                decReqQty = CDec(drg(1))
                                                decQuantity = decQuantity - CDec(drg(1))
                                            End If
                                        Else
                                            ' Serial items always take the whole quantity of each
                                            ' serial row, so the remainder can drop below zero,
                                            ' which also ends the loop after this row.
                                            decReqQty = CDec(drg(1))
                                            decQuantity = decQuantity - CDec(drg(1))
                                        End If
                                        ' The stock-specific fields follow in this order: lot or
                                        ' serial (50), stock row quantity (9), expiry date or
                                        ' blanks (10), document number (9), allocated quantity
                                        ' (9), UOM (3), Density (25).
                                        strRecord = CStr(drg(0)).PadRight(50) 'Serial Number
                                        ' The stock row's own quantity goes in this slot, using
                                        ' the same nine-digit rule as above. The *100 on an Object
                                        ' value relies on late binding.
                                        If InStr(drg(1), ".") = 0 Then
                                            strRecord &= CStr(drg(1)).PadLeft(9, "0").Substring(0, 9) 'Batch Code
                                        Else
                                            strRecord &= CStr(drg(1) * 100).Substring(0, InStr(drg(1) * 100, ".") - 1).PadLeft(9, "0").Substring(0, 9) 'Batch Code
                                        End If
                                        If intInvType = 1 Then
                                            ' Format with "yyyy-MM-dd" yields exactly ten
                                            ' characters, the same width as the blank used when
                                            ' the lot has no expiry flag.
                                            If CBool(drg(2)) = True Then
                                                strRecord &= Format(drg(3), "yyyy-MM-dd") 'Reserved
                                            Else
                                                strRecord &= String.Empty.PadRight(10) 'Reserved
                                            End If
                                        Else
                                            strRecord &= String.Empty.PadRight(10) 'Reserved
                                        End If
                                        If intInvType = 1 Then
                                            ' Column 4 is GRNNo for lots, and column 2 is the same
                                            ' value for serials.
                                            If Len(CStr(drg(4))) = 0 Then
                                                strRecord &= String.Empty.PadLeft(9, "0") 'Issed
                                            Else
                                                ' Skips the first three characters of the document
                                                ' number. A non-empty value shorter than three
                                                ' characters throws, and a longer remainder widens
                                                ' the line.
                                                strRecord &= CStr(drg(4)).Substring(3).PadRight(9) 'Issed
                                            End If
                                        Else
                                            If Len(CStr(drg(2))) = 0 Then
                                                strRecord &= String.Empty.PadLeft(9, "0") 'Issed
                                            Else
                                                strRecord &= CStr(drg(2)).Substring(3).PadRight(9) 'Issed
                                            End If
                                        End If
                                        ' This is the amount taken from this stock row, not the
                                        ' row's full quantity, except for serial items, where the
                                        ' two are equal.
                                        If InStr(decReqQty, ".") = 0 Then
                                            strRecord &= CStr(decReqQty).PadLeft(9, "0").Substring(0, 9) 'Requirment
                                        Else
                                            strRecord &= CStr(decReqQty * 100).Substring(0, InStr(decReqQty * 100, ".") - 1).PadLeft(9, "0").Substring(0, 9) 'Requirment
                                        End If
                                        strRecord &= CStr(flxInventory(intInventoryRows, 5).PadRight(3)).Substring(0, 3) 'UOM
                                        If intInvType = 1 Then
                                            If Len(CStr(drg(5))) = 0 Then
                                                strRecord &= String.Empty.PadRight(25, " ") ' Expiry Date
                                            Else
                                                ' The Density value is padded and then cut, so it
                                                ' always fills exactly 25 characters.
                                                strRecord &= CStr(drg(5)).PadRight(25, " ").Substring(0, 25) ' Expiry Date
                                            End If
                                        Else
                                            If Len(CStr(drg(3))) = 0 Then
                                                strRecord &= String.Empty.PadRight(25, " ") ' Expiry Date
                                            Else
                                                strRecord &= CStr(drg(3)).PadRight(25, " ").Substring(0, 25) ' Expiry Date
                                            End If
                                        End If
                                        ' The saved prefix and this tail together form one L line
                                        ' per stock row.
                                        PHFile.WriteLine(strRecord1 & strRecord)
                                        intRecCount += 1
                                        ' For lots the weight adds only the allocated part. For
                                        ' serials it adds the whole serial quantity, which can
                                        ' exceed the grid quantity.
                                        decWeight += decReqQty
                                        ' The loop exits once the remainder reaches zero or
                                        ' below. If stock runs out first, fewer lines are written
                                        ' and the unmet quantity appears nowhere in the file.
                                        If decQuantity <= 0 Then
                                            Exit Do
                                        End If
                                    Loop
                                    drg.Close()
                                End Using
                            End If
                        End If
                    Next

                    'F Records
                    intRecCount += 1
                    ' The count was raised just before this line, so it includes the footer
                    ' itself: 2 H lines and 3 L lines give "0006". Counts above 9999 are not cut
                    ' and widen the footer.
                    Dim strRecordF As String = String.Empty
                    ' The weight uses the same nine-digit rule as the line quantities, so 20
                    ' writes "000000020" and 20.5 writes "000002050".
                    If InStr(CStr(decWeight), ".") = 0 Then
                        strRecordF = "F" 'Footer Record
                        strRecordF &= CStr(intRecCount).PadLeft(4, "0")
                        strRecordF &= CStr(decWeight).PadLeft(9, "0").Substring(0, 9) 'Weight
                    Else
                        strRecordF = "F" 'Footer Record
                        strRecordF &= CStr(intRecCount).PadLeft(4, "0")
                        strRecordF &= CStr(decWeight * 100).Substring(0, InStr(CStr(decWeight * 100), ".") - 1).PadLeft(9, "0").Substring(0, 9) 'Weight
                    End If
                    PHFile.WriteLine(strRecordF)
                    PHFile.Close()
                End Using
            Next

            Windows.Forms.MessageBox.Show("Scale Files Created Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
            ' Any exception ends the export, including for the remaining work centres. The Using
            ' block disposes the current writer, so its file keeps the lines already written, and
            ' the success message is not shown.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed, so they cannot replace the first error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Sits after the Try block, so the cursor is reset after both success and a handled error.
        Cursor = Cursors.Default
        'End Function Code
    End Sub

    ''' <summary>
    ''' Fills column 5 with the stock unit and, unless blnComponent is set, column 6 with the
    ''' standard cost. Both are cleared when the part cannot be read.
    ''' </summary>
    Private Sub FetchStockUnit_Cost(ByVal strPartNumber As String, ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal intRow As Integer, Optional ByVal blnComponent As Boolean = False)
        'This Function Fetch the Stock Unit and Cost of the Selected Part Number
        'Start Function Code
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The value can match either a part number or a barcode. If several rows match, the
            ' first row returned is used, and its order is not fixed since there is no ORDER BY.
            Dim dr As New SqlCommand("SELECT strStockUnit, decStandardCost FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber", cn)
            dr.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            Using PHReader = dr.ExecuteReader()
                ' With no rows, the cells are cleared here. The Read and column access below then
                ' throw, and the Catch clears the same cells again, so the outcome is still empty
                ' cells.
                If Not PHReader.HasRows Then
                    flxGrid(intRow, 5) = Nothing
                    If blnComponent = False Then flxGrid(intRow, 6) = Nothing
                End If
                PHReader.Read()

                flxGrid(intRow, 5) = CStr(PHReader(0))
                ' A null standard cost makes CDec throw, and the Catch then also clears the stock
                ' unit already written to column 5.
                If blnComponent = False Then flxGrid(intRow, 6) = CDec(PHReader(1))

                PHReader.Close()
            End Using
        Catch
            ' Every failure, including a database error, leaves the cells empty and shows no
            ' message to the user.
            flxGrid(intRow, 5) = Nothing
            If blnComponent = False Then flxGrid(intRow, 6) = Nothing
        Finally
            Try
                ' Closes the shared connection whatever state the caller left it in, so a caller
                ' holding cn open finds it closed afterwards.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        'End Function Code
    End Sub

    ''' <summary>
    ''' Looks up the active BOM for the part at the location. It writes the revision date to column
    ''' 3, the BOM quantity to column 7 and True to column 10, or "", 1 and False when no BOM can be
    ''' read.
    ''' </summary>
    Private Sub FetchBOMItem_RevDate(ByVal strPartNumber As String, ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal intRow As Integer, ByVal strLocation As String)
        'This Function Fetch the Revision Date of the Selected Part Number
        'Start Function Code

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only active BOM rows (bitInactive = 0) count. If several match, the first returned
            ' is used.
            Dim dr As New SqlCommand("SELECT dteRevDate, decQty FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND bitInactive = 0", cn)
            dr.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            dr.Parameters.AddWithValue("@SQLocation", strLocation)
            Using PHReader = dr.ExecuteReader()
                ' As in the stock lookup, the no-row defaults set here are written again by the
                ' Catch, after Read finds no row and the column access throws.
                If Not PHReader.HasRows Then
                    flxGrid(intRow, 3) = ""
                    flxGrid(intRow, 7) = 1D
                    flxGrid(intRow, 10) = False
                End If
                PHReader.Read()

                ' A null revision date or quantity makes the conversion throw, and the Catch then
                ' resets all three cells, including any already set.
                flxGrid(intRow, 3) = CDate(PHReader(0))
                flxGrid(intRow, 7) = CDec(PHReader(1))
                flxGrid(intRow, 10) = True

                PHReader.Close()
            End Using
        Catch
            ' The default quantity of 1 and the False flag mark the part as having no usable BOM.
            flxGrid(intRow, 3) = ""
            flxGrid(intRow, 7) = 1D
            flxGrid(intRow, 10) = False
        Finally
            Try
                ' As in the other lookups, the shared connection is closed whether or not it was
                ' open on entry.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'End Function Code
    End Sub

End Class
End Namespace
