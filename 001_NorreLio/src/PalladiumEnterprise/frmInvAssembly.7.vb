' Loads a saved assembly document from SQL Server into the form's header controls and two grids,
' either as posted or set up for reversal. LoadDocument reads the header row first, then the
' detail lines, then each serial/lot line's serial records. It finishes by calling
' LockDownAfterRecord or PrepareBinForReverse. The connection cn is opened here if needed and
' closed in Finally. LoadDocument also resets the form fields intComponentRowId, intAssembledRowId
' and oSerialNumbers. ValidateGridAddNewIfNeeded makes sure each grid has at least one blank entry
' row.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

#Region "File"
#End Region

#Region "Properties"
    ''' <summary>
    ''' Fills the form from document DocNumber. With blnReverse the header identity fields are left
    ''' alone, the comment gets a prefix, both cost totals trade places and both grids trade roles.
    ''' Any exception is reported, and the form is then cleared by ClearForm(True).
    ''' </summary>
    Public Sub LoadDocument(ByVal DocNumber As String, Optional ByVal blnReverse As Boolean = False)
        'Local Variables
        Dim flxSource, flxDestination As C1.Win.C1FlexGrid.C1FlexGrid
        Dim drDocument, drComponent As SqlCommand
        Dim rowData As C1.Win.C1FlexGrid.Row

        ' Lines flagged as components go to flxSource and the others to flxDestination. In reverse
        ' mode component lines therefore land in flxAssembly and the other lines in flxComponent.
        If blnReverse = True Then
            flxSource = flxAssembly
            flxDestination = flxComponent
        Else
            flxSource = flxComponent
            flxDestination = flxAssembly
        End If
        Try
            'Get Database Connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Doc Data Command
            drDocument = New SqlCommand _
                    ("SELECT strAsmDocID, lngJourID, dteJournalDate, strComment, intAccount, " & _
                     "ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvAsmDoc.intAccount),''), " & _
                     "decAddCost, decTotalCostCom, decTotalCostFin, intDept " & _
                     "FROM tblInvAsmDoc " & _
                     "WHERE strAsmDocID = @SQDocNumber", cn)

            'Doc Detail Command
            drComponent = New SqlCommand _
                    ("SELECT tblInvAsmDocDT.bitComponents, tblInvAsmDocDT.strPartNumber, tblInv.strDesc, tblInvAsmDocDT.decQty, " & _
                     "tblInvAsmDocDT.decUnitCost, tblInvAsmDocDT.decAmount, tblInv.bitInvSerialType, tblInvAsmDocDT.strLocName, tblInvAsmDocDT.decReqQty," & _
                     "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvAsmDocDTBin WHERE tblInvAsmDocDTBin.strAsmDocID = tblInvAsmDocDT.strAsmDocID AND tblInvAsmDocDTBin.intLineNo = tblInvAsmDocDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS strBinCode, " &
                     "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvAsmDocDTBin WHERE tblInvAsmDocDTBin.strAsmDocID = tblInvAsmDocDT.strAsmDocID AND tblInvAsmDocDTBin.intLineNo = tblInvAsmDocDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS lngBinId, " &
                     "tblInvAsmDocDT.intLineNo FROM tblInvAsmDocDT INNER JOIN tblInv ON tblInvAsmDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvAsmDocDT.strAsmDocID = @SQDocNumber ORDER BY tblInvAsmDocDT.intLineNo", cn)

            'Add Parameters
            drDocument.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            ' Both commands share the same parameter name but hold separate parameter collections,
            ' so each needs its own value.
            drComponent.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            Dim blnComponent As Boolean
            Dim lngSerialRecord As Long

            'Retrieve Document Information
            Using drDocumentReader = drDocument.ExecuteReader
                ' The result of Read is not checked. If no header row exists, the first column
                ' access throws and the Catch handles it.
                drDocumentReader.Read()
                If blnReverse = False Then
                    'Get Document Number, Journal ID, Journal Date and Comment
                    me.lblDocNumber.Text = CStr(drDocumentReader(0))
                    ' strTempGuid and lngJournalID are set only when the document is not being
                    ' reversed, so a reversal keeps whatever values the form already has.
                    strTempGuid = CStr(drDocumentReader(0))
                    lngJournalID = CLng(drDocumentReader(1))
                    ' MinDate is lowered first because a DateTimePicker rejects a Value earlier
                    ' than its MinDate. Without this step, older documents would throw here.
                    If CDate(drDocumentReader(2)) < dtpBuildDate.MinDate Then dtpBuildDate.MinDate = CDate(drDocumentReader(2))
                    dtpBuildDate.Value = CDate(drDocumentReader(2))
                    nudAddCosts.Value = CDec(drDocumentReader(6))
                    txtComment.Text = CStr(drDocumentReader(3))
                    nudComponentCosts.Value = CDec(drDocumentReader(7))
                    nudAssemblyCost.Value = CDec(drDocumentReader(8))
                Else
                    ' Reversal swaps the totals: decTotalCostFin (column 8) fills the component
                    ' cost box, and decTotalCostCom (column 7) fills the assembly cost box.
                    txtComment.Text = "REV - " & CStr(drDocumentReader(3))
                    nudComponentCosts.Value = CDec(drDocumentReader(8))
                    nudAssemblyCost.Value = CDec(drDocumentReader(7))
                End If
                txtAcctNumber.Text = CStr(drDocumentReader(4))
                txtAcctDesc.Text = CStr(drDocumentReader(5))

                If drDocumentReader.IsDBNull(9) = False Then
                    ' Item 0 is skipped here and is the fallback when the department is NULL. Each
                    ' item's text up to the first space must parse as an integer or CInt throws.
                    ' If several items match, the last one wins; if none match, the selection is
                    ' left as it was.
                    For i As Integer = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items(i)), " ")(0)) = CInt(drDocumentReader(9)) Then cboDepartment.SelectedIndex = i
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If
                drDocumentReader.Close()
            End Using

            ' Keeping one row leaves only the header row, so rows from any earlier load are
            ' discarded before the detail lines are added.
            flxSource.Rows.Count = 1
            flxDestination.Rows.Count = 1
            ' Redraw stays off until the Finally block, so the grids are not repainted for every
            ' row added.
            flxSource.Redraw = False
            flxDestination.Redraw = False
            ' RowId values are numbered from 1 within each grid. For example, two component lines
            ' get 1 and 2, and the first assembled line gets 1 again.
            intComponentRowId = 0
            intAssembledRowId = 0
            Using drComponentReader = drComponent.ExecuteReader()
                Do While drComponentReader.Read()
                    ' Detail rows arrive ordered by intLineNo, so rows in each grid keep their
                    ' document line order.
                    If CBool(drComponentReader(0)) Then
                        rowData = flxSource.Rows.Add()
                        rowData("Number") = CStr(drComponentReader(1))
                        rowData("Location") = CStr(drComponentReader(7))
                        rowData("OldLocation") = CStr(drComponentReader(7))
                        ' In reverse mode the required and old quantities take the posted decQty
                        ' (column 3). Otherwise they take decReqQty (column 8).
                        If blnReverse Then
                            rowData("RequiredQty") = CDec(drComponentReader(3))
                            rowData("OldQty") = CDec(drComponentReader(3))
                        Else
                            rowData("RequiredQty") = CDec(drComponentReader(8))
                            rowData("OldQty") = CDec(drComponentReader(8))
                        End If
                        rowData("Quantity") = CDec(drComponentReader(3))
                        rowData("Description") = CStr(drComponentReader(2))
                        rowData("UnitCost") = CDec(drComponentReader(4))
                        rowData("Amount") = CDec(drComponentReader(5))
                        rowData("SerialLotFlag") = CBool(drComponentReader(6))
                        ' strBinCode is a comma-joined list of the line's bins, or an empty string
                        ' when it has none. For example, "A1,B2" keeps the full text in Bin and
                        ' shows "<Multiple>" in BinCode, while "A1" shows in both.
                        rowData("Bin") = CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode")))
                        If CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode"))).Contains(",") = True Then
                            rowData("BinCode") = "<Multiple>"
                        Else
                            rowData("BinCode") = CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode")))
                        End If
                        ' BinId holds the matching comma-joined list of bin ids, built by the same
                        ' subquery pattern as strBinCode.
                        rowData("BinId") = CStr(drComponentReader(drComponentReader.GetOrdinal("lngBinId")))
                        rowData("LineNo") = CStr(drComponentReader(drComponentReader.GetOrdinal("intLineNo")))
                        intComponentRowId += 1
                        rowData("RowId") = intComponentRowId
                    Else
                        rowData = flxDestination.Rows.Add()
                        rowData("Number") = CStr(drComponentReader(1))
                        rowData("Location") = CStr(drComponentReader(7))
                        rowData("OldLocation") = CStr(drComponentReader(7))
                        If blnReverse Then
                            rowData("RequiredQty") = CDec(drComponentReader(3))
                            rowData("OldQty") = CDec(drComponentReader(3))
                        Else
                            rowData("RequiredQty") = CDec(drComponentReader(8))
                            rowData("OldQty") = CDec(drComponentReader(8))
                        End If
                        rowData("Quantity") = CDec(drComponentReader(3))
                        rowData("Description") = CStr(drComponentReader(2))
                        rowData("UnitCost") = CDec(drComponentReader(4))
                        rowData("Amount") = CDec(drComponentReader(5))
                        rowData("SerialLotFlag") = CBool(drComponentReader(6))
                        rowData("Bin") = CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode")))
                        If CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode"))).Contains(",") = True Then
                            rowData("BinCode") = "<Multiple>"
                        Else
                            rowData("BinCode") = CStr(drComponentReader(drComponentReader.GetOrdinal("strBinCode")))
                        End If
                        rowData("BinId") = CStr(drComponentReader(drComponentReader.GetOrdinal("lngBinId")))
                        rowData("LineNo") = CStr(drComponentReader(drComponentReader.GetOrdinal("intLineNo")))
                        intAssembledRowId += 1
                        rowData("RowId") = intAssembledRowId
                        ' Only rows in the destination grid are passed to getAllBinItems, together
                        ' with their just-assigned RowId and the "Assembled" tag.
                        getAllBinItems(CStr(drComponentReader(1)), CStr(drComponentReader(7)), intAssembledRowId, "Assembled")
                    End If
                Loop
                drComponentReader.Close()
            End Using

            blnComponent = True
            lngSerialRecord = 0
            Dim drSerial As SqlCommand = New SqlCommand("SELECT MIN(intLineNo) FROM tblInvAsmDocDT WHERE bitComponents = @SQComponents AND strAsmDocID = @SQDocNumber", cn)
            drSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            drSerial.Parameters.AddWithValue("@SQComponents", blnComponent)
            lngSerialRecord = CLng(drSerial.ExecuteScalar)
            For intRowCount As Integer = 1 To flxSource.Rows.Count - 1
                If blnReverse Then
                    Dim drDestinationInventory As New SqlCommand("SELECT decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    drDestinationInventory.Parameters.AddWithValue("@SQPart", CStr(flxSource(intRowCount, "Number"))).SqlDbType = SqlDbType.NVarChar
                    drDestinationInventory.Parameters.AddWithValue("@SQLoc", CStr(flxSource(intRowCount, "Location"))).SqlDbType = SqlDbType.NVarChar
                    Using drDestinationReader = drDestinationInventory.ExecuteReader
                        ' When the part has no stock record at that location, OnHandQty and
                        ' AvailableQty keep their existing cell values.
                        If drDestinationReader.HasRows Then
                            drDestinationReader.Read()
                            flxSource(intRowCount, "OnHandQty") = CDec(drDestinationReader(0))
                            flxSource(intRowCount, "AvailableQty") = CDec(drDestinationReader(1))
                        End If
                        drDestinationReader.Close()
                    End Using
                    ' For source rows in reverse mode the balance adds the line quantity back. For
                    ' example, on hand 10 with quantity 3 gives 13.
                    flxSource(intRowCount, "BalanceQty") = CDec(flxSource(intRowCount, "OnHandQty") + flxSource(intRowCount, "Quantity"))
                End If

                'Add in Serial Numbers if Needed    
                If CBool(flxSource(intRowCount, "SerialLotFlag")) Then
                    ' Serial columns are read by position, so the column order of
                    ' tblInvAsmDocDTSerial decides which index feeds each property. The serial
                    ' type subquery falls back to 0 when no type matches.
                    Dim drSerialCommand As SqlCommand = New SqlCommand _
                        ("SELECT tblInvAsmDocDTSerial.*, ISNULL((SELECT TYP.intType FROM tblInvAsmDocDT DTL INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP " & _
                         "ON INV.strInvSerialType = TYP.strInvSerialType WHERE DTL.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND DTL.intLineNo = tblInvAsmDocDTSerial.intLineNo),0), " & _
                         "strBinCode FROM tblInvAsmDocDTSerial LEFT JOIN tblInvLocBin ON tblInvAsmDocDTSerial.lngBinID = tblInvLocBin.lngID " & _
                         "WHERE strAsmDocID = @SQDocNumber AND intLineNo = @SQLineNo AND bitComponents = @SQComponents ORDER BY lngID", cn)
                    drSerialCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    drSerialCommand.Parameters.AddWithValue("@SQLineNo", lngSerialRecord)
                    drSerialCommand.Parameters.AddWithValue("@SQComponents", blnComponent)
                    ' A new collection is created for each row and stored in that row's UserData,
                    ' so rows never share one collection.
                    oSerialNumbers = New clSerialNumbers
                    Using drSerialReader = drSerialCommand.ExecuteReader()
                        Do While drSerialReader.Read
                            Dim oSerialNumber As New clSerialNumber
                            ' LineNumber is the grid row index, not the document's intLineNo.
                            oSerialNumber.LineNumber = intRowCount
                            oSerialNumber.SerialNumber = CStr(drSerialReader(3))
                            oSerialNumber.Location = CStr(flxSource(intRowCount, "Location"))
                            oSerialNumber.Quantity = CDec(drSerialReader(4))
                            oSerialNumber.Unit = CStr(drSerialReader(5))
                            oSerialNumber.ExpiryDateExists = CBool(drSerialReader(7))
                            ' ExpiryDate is read only when the expiry flag is set, because the
                            ' column is not used otherwise.
                            If CBool(drSerialReader(7)) Then oSerialNumber.ExpiryDate = CDate(drSerialReader(8))
                            oSerialNumber.SerialLotType = CInt(drSerialReader(9))
                            oSerialNumber.BinID = CLng(drSerialReader(10))
                            oSerialNumber.Bin = CStr(drSerialReader(12))
                            oSerialNumbers.Add(oSerialNumber)
                        Loop
                        drSerialReader.Close()
                    End Using

                    If oSerialNumbers.Count > 0 Then
                        flxSource.Rows(intRowCount).UserData = oSerialNumbers
                        ' A serial/lot row is marked "Assigned" when at least one serial record
                        ' was read, and "Unassigned" when none were.
                        flxSource(intRowCount, "SerialLot") = "Assigned"
                    Else
                        If CBool(flxSource(intRowCount, "SerialLotFlag")) Then flxSource(intRowCount, "SerialLot") = "Unassigned"
                    End If
                End If

                ' The counter advances for every row, including rows without serial tracking, to
                ' keep the row-to-line mapping aligned.
                lngSerialRecord += 1
            Next

            ' The same pass repeats for the non-component lines. Their line numbering starts from
            ' their own lowest intLineNo.
            blnComponent = False
            drSerial = New SqlCommand("SELECT MIN(intLineNo) FROM tblInvAsmDocDT WHERE bitComponents = @SQComponents AND strAsmDocID = @SQDocNumber", cn)
            drSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            drSerial.Parameters.AddWithValue("@SQComponents", blnComponent)
            lngSerialRecord = CLng(drSerial.ExecuteScalar)
            For intRowCount As Integer = 1 To flxDestination.Rows.Count - 1
                If blnReverse Then
                    Dim drDestinationInventory As New SqlCommand("SELECT decOnHand, decAvail FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    drDestinationInventory.Parameters.AddWithValue("@SQPart", CStr(flxDestination(intRowCount, "Number"))).SqlDbType = SqlDbType.NVarChar
                    drDestinationInventory.Parameters.AddWithValue("@SQLoc", CStr(flxDestination(intRowCount, "Location"))).SqlDbType = SqlDbType.NVarChar
                    Using drDestinationReader = drDestinationInventory.ExecuteReader
                        If drDestinationReader.HasRows Then
                            drDestinationReader.Read()
                            flxDestination(intRowCount, "OnHandQty") = CDec(drDestinationReader(0))
                            flxDestination(intRowCount, "AvailableQty") = CDec(drDestinationReader(1))
                        End If
                        drDestinationReader.Close()
                    End Using
                    ' For destination rows in reverse mode the balance subtracts the line
                    ' quantity. For example, on hand 10 with quantity 3 gives 7.
                    flxDestination(intRowCount, "BalanceQty") = CDec(flxDestination(intRowCount, "OnHandQty") - flxDestination(intRowCount, "Quantity"))
                End If

                'Add in Serial Numbers if Needed    
                If CBool(flxDestination(intRowCount, "SerialLotFlag")) Then
                    Dim drSerialCommand As SqlCommand = New SqlCommand _
                        ("SELECT tblInvAsmDocDTSerial.*, ISNULL((SELECT TYP.intType FROM tblInvAsmDocDT DTL INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP " & _
                         "ON INV.strInvSerialType = TYP.strInvSerialType WHERE DTL.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND DTL.intLineNo = tblInvAsmDocDTSerial.intLineNo),0)," & _
                         "strBinCode FROM tblInvAsmDocDTSerial LEFT JOIN tblInvLocBin ON tblInvAsmDocDTSerial.lngBinID = tblInvLocBin.lngID  " & _
                         "WHERE strAsmDocID = @SQDocNumber AND intLineNo = @SQLineNo AND bitComponents = @SQComponents ORDER BY lngID", cn)
                    drSerialCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    drSerialCommand.Parameters.AddWithValue("@SQLineNo", lngSerialRecord)
                    drSerialCommand.Parameters.AddWithValue("@SQComponents", blnComponent)
                    oSerialNumbers = New clSerialNumbers
                    Using drSerialReader = drSerialCommand.ExecuteReader()
                        Do While drSerialReader.Read
                            Dim oSerialNumber As New clSerialNumber
                            oSerialNumber.LineNumber = intRowCount
                            oSerialNumber.SerialNumber = CStr(drSerialReader(3))
                            oSerialNumber.Location = CStr(flxDestination(intRowCount, "Location"))
                            oSerialNumber.Quantity = CDec(drSerialReader(4))
                            oSerialNumber.Unit = CStr(drSerialReader(5))
                            oSerialNumber.ExpiryDateExists = CBool(drSerialReader(7))
                            If CBool(drSerialReader(7)) Then oSerialNumber.ExpiryDate = CDate(drSerialReader(8))
                            oSerialNumber.SerialLotType = CInt(drSerialReader(9))
                            oSerialNumber.BinID = CLng(drSerialReader(10))
                            oSerialNumber.Bin = CStr(drSerialReader(12))
                            oSerialNumbers.Add(oSerialNumber)
                        Loop
                        drSerialReader.Close()
                    End Using

                    If oSerialNumbers.Count > 0 Then
                        flxDestination.Rows(intRowCount).UserData = oSerialNumbers
                        flxDestination(intRowCount, "SerialLot") = "Assigned"
                    Else
                        If CBool(flxDestination(intRowCount, "SerialLotFlag")) Then flxDestination(intRowCount, "SerialLot") = "Unassigned"
                    End If
                End If

                lngSerialRecord += 1
            Next

            ' Exactly one follow-up routine runs. A normal load calls LockDownAfterRecord, and a
            ' reversal calls PrepareBinForReverse with the document number.
            If blnReverse = False Then
                LockDownAfterRecord()
            ElseIf blnReverse = True Then
                PrepareBinForReverse(DocNumber)
            End If

            If flxSource.Rows.Count > 1 Then
                ' Row 1 is selected on Location and then on Number, so the current cell ends on
                ' Number. This happens only when the grid has a data row.
                flxSource.Select(1, flxSource.Cols("Location").Index, True)
                flxSource.Select(1, flxSource.Cols("Number").Index, True)
            End If
            If flxDestination.Rows.Count > 1 Then
                flxDestination.Select(1, flxDestination.Cols("Location").Index, True)
                flxDestination.Select(1, flxDestination.Cols("Number").Index, True)
            End If
            txtComment.Focus()
        Catch ex As Exception
            ' Any failure while loading is reported, and the form is then reset by
            ' ClearForm(True).
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        Finally
            ' Redraw is restored here so the grids repaint even when loading failed.
            flxSource.Redraw = True
            flxDestination.Redraw = True
            Try
                ' The ConnectionState value is converted to Boolean, so any state other than
                ' Closed (0) leads to Close. The empty Catch keeps a close error from hiding the
                ' outcome of the load.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Appends a blank row to each grid when none of its data rows is blank, then scrolls to the
    ''' new row. For example, a grid with a header and two filled rows goes from Rows.Count 3 to 4,
    ''' and row 3 is shown.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        Dim blnFound As Boolean = False
        Dim row As Int32
        For intRow As Integer = 1 To flxComponent.Rows.Count - 1
            ' A row counts as blank when column 0 or column 6 is empty. Len returns 0 for Nothing,
            ' so unset cells also count. Or evaluates both sides.
            If Len(CStr(flxComponent(intRow, 0))) = 0 Or Len(CStr(flxComponent(intRow, 6))) = 0 Then
                blnFound = True
            End If
        Next
        If Not blnFound Then row = flxComponent.Rows.Count : flxComponent.Rows.Count = row + 1 : flxComponent.ShowCell(flxComponent.Rows.Count - 1, flxComponent.Cols(0).Index)
        ' The flag is reset so the check of the assembly grid does not inherit the result from the
        ' component grid.
        blnFound = False
        For intRow As Integer = 1 To flxAssembly.Rows.Count - 1
            If Len(CStr(flxAssembly(intRow, 0))) = 0 Or Len(CStr(flxAssembly(intRow, 6))) = 0 Then
                blnFound = True
            End If
        Next
        If Not blnFound Then row = flxAssembly.Rows.Count : flxAssembly.Rows.Count = row + 1 : flxAssembly.ShowCell(flxAssembly.Rows.Count - 1, flxAssembly.Cols(0).Index)
    End Sub
#End Region
End Class
End Namespace
