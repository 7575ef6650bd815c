' Imports an XML stock-count file into the flxAdjustment grid of frmInvCount. The click handler
' loads the chosen file and sends its XML to the ReadPS_XML stored procedure. It reads back two
' tables: per-item counts in table 0 and serial/lot entries in table 1. Three passes then run in
' order: a check that asks once whether to merge with counts already in the grid, a pass that
' appends rows for item/bin pairs the grid lacks, and a pass that writes quantities or serial
' collections into column 4. The form-level connection cn is opened on demand before queries and
' closed after the second pass and after each serial lookup, and the grid ends sorted with a blank
' entry row restored by ValidateGridAddNewIfNeeded.
Imports System.Data.SqlClient
Imports Palladium.Views.Inventory

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmInvCount
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Cancellation flag handed to FlxAfterEdit for each row the import updates; the import's
        ''' Finally block resets it to False so one import's value never carries into the next.
        ''' </summary>
        Dim blnSNLotCancelled As Boolean
        ''' <summary>
        ''' Holds the most recently loaded count file; it is replaced on every import, and its
        ''' InnerXml is what gets sent to the stored procedure.
        ''' </summary>
        Dim xmlDataDoc As System.Xml.XmlDataDocument

        ''' <summary>
        ''' The whole import runs inside one Try whose Finally resets blnSNLotCancelled, so every
        ''' Exit Sub below still clears it. Rows are matched on column 0 (item code) and column 2
        ''' (bin code). Counted quantities land in column 4, column 6 holds the
        ''' "Assigned"/"Unassigned" serial status and column 7 flags serial/lot-tracked items.
        ''' </summary>
        Private Sub btnPromtekImport_Click(sender As Object, e As EventArgs) Handles btnPromtekImport.Click
            Dim strFileName As String
            Dim DS As DataSet
            Dim oCmd As SqlCommand = Nothing
            Dim oAdp As SqlDataAdapter = Nothing
            Dim blnPrompted As Boolean = False
            Dim blnMerge As Boolean = False
            Try

                ' Remove Last Blank Row. For those that created a New Item And have not Saved
                Me.flxAdjustment.Rows.Remove(Me.flxAdjustment.Rows.Count - 1)

                ' Cancelling the dialog ends the import here.
                If ofdPromtekFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                strFileName = ofdPromtekFile.FileName
                ' An empty file name also ends the import.
                If Len(strFileName) = 0 Then Exit Sub
                xmlDataDoc = New System.Xml.XmlDataDocument
                ' With no resolver, loading does not fetch external DTDs or entities referenced by
                ' the file.
                xmlDataDoc.XmlResolver = Nothing
                xmlDataDoc.Load(strFileName)

                ' Only a document with content is sent to the database.
                If xmlDataDoc.InnerXml.Length > 0 Then
                    DS = New DataSet
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    oCmd = New SqlCommand("ReadPS_XML", cn)
                    oCmd.CommandType = CommandType.StoredProcedure
                    ' The in-memory XML text is read again through a reader so it can be wrapped
                    ' in SqlXml; this reader's resolver is cleared as well.
                    Dim oXmlReader As New Xml.XmlTextReader(xmlDataDoc.InnerXml, System.Xml.XmlNodeType.Document, Nothing)
                    oXmlReader.XmlResolver = Nothing
                    ' Passes the whole document as one xml-typed input parameter; the procedure
                    ' returns the parsed rows that Fill loads into DS.
                    oCmd.Parameters.Add(New SqlParameter("@XMLFile", SqlDbType.Xml, 0, ParameterDirection.Input, True, 0, 0, vbNullString, DataRowVersion.Current, New SqlTypes.SqlXml(oXmlReader)))
                    oAdp = New SqlDataAdapter(oCmd)
                    oAdp.Fill(DS)
                    blnPrompted = False
                    blnMerge = False
                    ' Table 0 carries one row per counted item (Location, ItemCode, ItemDesc,
                    ' BinCode, Quantity, ExpiryDate). Table 1 carries one row per serial/lot entry
                    ' (Location, ItemCode, LotNumber, Quantity, BinCode, BinId).
                    If Not IsNothing(DS) And DS.Tables.Count > 0 Then

                        ' The first pass settles blnMerge before any quantity changes, looking
                        ' only at file rows for the location selected in cboLocation.
                        For Each oRow As DataRow In DS.Tables.Item(0).Rows
                            If StrComp(cboLocation.Text, oRow("Location"), CompareMethod.Text) = 0 Then
                                For i = 1 To Me.flxAdjustment.Rows.Count - 1
                                    If StrComp(Me.flxAdjustment.Item(i, 0), oRow("ItemCode"), CompareMethod.Text) = 0 Then
                                        ' blnPrompted makes the merge question appear at most once
                                        ' per import, at the first matching grid row that already
                                        ' has a count above zero; the answer then applies to every
                                        ' row.
                                        If CDec(Me.flxAdjustment.Item(i, 4)) > 0 And blnPrompted = False Then
                                            If MessageBox.Show("Stock Count Quantities already exist. Would you like to Merge the Imported Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                                blnMerge = True
                                            End If
                                            blnPrompted = True
                                        End If

                                        ' With merge chosen, a serial-tracked row still marked
                                        ' Unassigned stops the import. Yes turns merging off for
                                        ' the rest of the import, and No abandons the import
                                        ' before any quantity is written.
                                        If blnMerge = True And (CBool(Me.flxAdjustment.Item(i, 7)) And Me.flxAdjustment.Item(i, 6) = "Unassigned") Then
                                            If MessageBox.Show("Serial / Lot Number (" & Me.flxAdjustment.Item(i, 0) & ") hasn't been Assigned. Would you like to Continue and Overwrite the Existing Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                                blnMerge = False
                                            Else
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        Try
                            ' The second pass appends rows for item/bin pairs from the file that
                            ' the grid lacks. Unlike the other passes it does not filter on
                            ' cboLocation; the lookup uses each file row's own Location.
                            For Each oRow As DataRow In DS.Tables.Item(0).Rows
                                ' With only the header row left, the For loop below would run zero
                                ' times, so an empty grid gets its row added here directly.
                                If Me.flxAdjustment.Rows.Count - 1 = 0 Then
                                    ' Returns the bin id and serial-tracking flag only when the
                                    ' item is set up in that bin at that location; with no match,
                                    ' the file row adds nothing.
                                    Dim cmd As New SqlCommand("SELECT lngBinId, i.bitInvSerialType FROM tblInvExtBin eb INNER JOIN tblInvLocBin lb ON eb.strLocname = lb.strLocname AND eb.lngBinId = lb.lngid JOIN tblInv AS i ON eb.strPartNumber = i.strPartNumber WHERE eb.strPartNumber = @SQstrPartNumber AND lb.strBinCode = @SQstrBinCode AND lb.strLocName = @SQstrLocName ", cn)
                                    cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(oRow.Item("ItemCode")))
                                    cmd.Parameters.AddWithValue("@SQstrLocName", CStr(oRow.Item("Location")))
                                    cmd.Parameters.AddWithValue("@SQstrBinCode", CStr(oRow.Item("BinCode")))
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    Using dtrNewItemsToAdd1 As SqlDataReader = cmd.ExecuteReader
                                        If dtrNewItemsToAdd1.HasRows Then
                                            dtrNewItemsToAdd1.Read()

                                            'Add row
                                            Dim idx As Object = Me.flxAdjustment.Rows.Add
                                            ' New rows get zero on hand and IsNewColumn False,
                                            ' unlike the blank row ValidateGridAddNewIfNeeded adds
                                            ' with True.
                                            idx(StockCountGrid.PartNumber) = CStr(oRow.Item("ItemCode"))
                                            idx(StockCountGrid.Description) = CStr(oRow.Item("ItemDesc"))
                                            idx(StockCountGrid.BinLocation) = CStr(oRow.Item("BinCode"))
                                            idx(StockCountGrid.BinId) = CLng(dtrNewItemsToAdd1(0))
                                            idx(StockCountGrid.InvSerialNo) = CBool(dtrNewItemsToAdd1(1))
                                            idx(StockCountGrid.CurrOnHand) = 0D
                                            idx(StockCountGrid.IsNewColumn) = False
                                        End If
                                    End Using
                                Else
                                    ' A row is added only after the scan reaches the last grid row
                                    ' without matching both item code and bin code. VB fixes the
                                    ' loop bound on entry, so a row added during this scan is not
                                    ' visited again.
                                    For i = 1 To Me.flxAdjustment.Rows.Count - 1
                                        If StrComp(Me.flxAdjustment.Item(i, 0), oRow.Item("ItemCode"), CompareMethod.Text) = 0 And StrComp(Me.flxAdjustment.Item(i, 2), oRow.Item("BinCode"), CompareMethod.Text) = 0 Then
                                            Exit For
                                        Else
                                            If i = Me.flxAdjustment.Rows.Count - 1 Then
                                                Dim cmd As New SqlCommand("SELECT lngBinId, i.bitInvSerialType FROM tblInvExtBin eb INNER JOIN tblInvLocBin lb ON eb.strLocname = lb.strLocname AND eb.lngBinId = lb.lngid JOIN tblInv AS i ON eb.strPartNumber = i.strPartNumber WHERE eb.strPartNumber = @SQstrPartNumber AND lb.strBinCode = @SQstrBinCode AND lb.strLocName = @SQstrLocName ", cn)
                                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(oRow.Item("ItemCode")))
                                                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(oRow.Item("Location")))
                                                cmd.Parameters.AddWithValue("@SQstrBinCode", CStr(oRow.Item("BinCode")))
                                                If cn.State <> ConnectionState.Open Then cn.Open()
                                                Using dtrNewItemsToAdd1 As SqlDataReader = cmd.ExecuteReader
                                                    If dtrNewItemsToAdd1.HasRows Then
                                                        dtrNewItemsToAdd1.Read()

                                                        'Add row
                                                        Dim idx As Object = Me.flxAdjustment.Rows.Add
                                                        idx(StockCountGrid.PartNumber) = CStr(oRow.Item("ItemCode"))
                                                        idx(StockCountGrid.Description) = CStr(oRow.Item("ItemDesc"))
                                                        idx(StockCountGrid.BinLocation) = CStr(oRow.Item("BinCode"))
                                                        idx(StockCountGrid.BinId) = CLng(dtrNewItemsToAdd1(0))
                                                        idx(StockCountGrid.InvSerialNo) = CBool(dtrNewItemsToAdd1(1))
                                                        idx(StockCountGrid.CurrOnHand) = 0D
                                                        idx(StockCountGrid.IsNewColumn) = False
                                                    End If
                                                End Using
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        Catch ex As Exception
                        Finally
                            ' The connection is closed whether or not this pass failed; the third
                            ' pass reopens it for each serial-tracked item.
                            If cn.State = ConnectionState.Open Then cn.Close()
                        End Try

                        ' The third pass writes quantities. For each file row at the selected
                        ' location, only the first grid row whose item code matches is updated
                        ' (Exit For below), whatever its bin. An error on one file row is shown
                        ' and the loop moves on to the next.
                        For Each oRow As DataRow In DS.Tables.Item(0).Rows
                            Try
                                If StrComp(cboLocation.Text, oRow("Location"), CompareMethod.Text) = 0 Then
                                    For i = 1 To Me.flxAdjustment.Rows.Count - 1
                                        If StrComp(Me.flxAdjustment.Item(i, 0), oRow("ItemCode"), CompareMethod.Text) = 0 Then
                                            If CBool(Me.flxAdjustment.Item(i, 7)) = True Then

                                                Try
                                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                                    Dim lngSerialLotType As Integer = 0
                                                    Dim strUnit As String = "EA"
                                                    Dim blnTrackExpiryDate As Boolean = False
                                                    Dim decSN_LNQty As Decimal = 0
                                                    ' Reads the serial type (intType, 0 when the item
                                                    ' has no serial type row), whether expiry dates are
                                                    ' tracked, and the buying unit given to each serial
                                                    ' entry.
                                                    Dim cmdNewItem As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                                    cmdNewItem.Parameters.AddWithValue("@SQPart", CStr(Me.flxAdjustment.Item(i, 0)))
                                                    Using dtsNewItemsToAdd As SqlDataReader = cmdNewItem.ExecuteReader
                                                        dtsNewItemsToAdd.Read()
                                                        lngSerialLotType = dtsNewItemsToAdd(0)
                                                        blnTrackExpiryDate = dtsNewItemsToAdd(1)
                                                        strUnit = dtsNewItemsToAdd(2)
                                                        dtsNewItemsToAdd.Close()
                                                    End Using

                                                    ' Without merge, or with no earlier collection on
                                                    ' the row, entries start from an empty collection
                                                    ' and a zero total. With merge, the existing
                                                    ' collection and the column 4 count are the starting
                                                    ' point: an existing count of 3 plus two imported
                                                    ' serial numbers gives 5.
                                                    oSerialNumbers = New clSerialNumbers
                                                    If blnMerge = True And Not IsNothing(Me.flxAdjustment.Rows(i).UserData) Then
                                                        decSN_LNQty = decSN_LNQty + CDec(Me.flxAdjustment.Item(i, 4))
                                                        oSerialNumbers = CType(Me.flxAdjustment.Rows(i).UserData, clSerialNumbers)
                                                    End If
                                                    Dim blnSNExists As Boolean = False

                                                    ' Every table 1 row for this item and location is
                                                    ' gathered, regardless of bin. An error shows a
                                                    ' dialog and stops gathering for this item, keeping
                                                    ' what was already collected.
                                                    For Each oRowMobile As DataRow In DS.Tables.Item(1).Rows
                                                        Try
                                                            Dim blnNotAddSerialNumbers As Boolean = False
                                                            If StrComp(cboLocation.Text, oRowMobile("Location"), CompareMethod.Text) = 0 AndAlso StrComp(Me.flxAdjustment.Item(i, 0), oRowMobile("ItemCode"), CompareMethod.Text) = 0 Then
                                                                ' Type 0 means individual serial numbers: entries
                                                                ' already in the collection are skipped and each new
                                                                ' one counts as quantity 1. Other types take the
                                                                ' quantity from the file.
                                                                If lngSerialLotType = 0 Then
                                                                    'Check to see if it is a duplicate Serial Number
                                                                    If oSerialNumbers.SerialNumberExists(oRowMobile("LotNumber")) Then
                                                                        blnNotAddSerialNumbers = True
                                                                        ' blnSNExists limits the duplicate question to the
                                                                        ' first duplicate per grid row. Answering No ends
                                                                        ' the whole import, and rows updated earlier keep
                                                                        ' their new values.
                                                                        If blnSNExists = False Then
                                                                            'Ask The User If They Want To Continue and Ignore Duplicate Serial Numbers
                                                                            If MessageBox.Show("Item (" & oRowMobile("ItemCode") & "): Duplicate Serial Number Exists (" & oRowMobile("LotNumber") & "). Would you like to Continue and Ignore Duplicate Serial Numbers?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                                                                                Exit Sub
                                                                            End If
                                                                            blnSNExists = True
                                                                        End If
                                                                    End If
                                                                End If
                                                                If blnNotAddSerialNumbers = False Then
                                                                    Dim oclSerialNumber As New clSerialNumber
                                                                    oclSerialNumber.SerialNumber = oRowMobile.Item("LotNumber")
                                                                    oclSerialNumber.Location = cboLocation.Text
                                                                    If lngSerialLotType = 0 Then
                                                                        oclSerialNumber.Quantity = 1
                                                                    Else
                                                                        oclSerialNumber.Quantity = oRowMobile.Item("Quantity")
                                                                    End If
                                                                    oclSerialNumber.Unit = strUnit
                                                                    If blnTrackExpiryDate Then
                                                                        ' The expiry date comes from the table 0 row, not
                                                                        ' the serial row. It is read as an eight-digit
                                                                        ' year-month-day string: characters 0-3 are the
                                                                        ' year, 4-5 the month and 6-7 the day. A shorter or
                                                                        ' non-numeric value throws and stops gathering for
                                                                        ' this item.
                                                                        Dim strExpiryDate As String = oRow.Item("ExpiryDate")
                                                                        Dim intYear As Integer = 0
                                                                        Dim intMonth As Integer = 0
                                                                        Dim intDay As Integer = 0
                                                                        intYear = strExpiryDate.Substring(0, 4)
                                                                        intMonth = strExpiryDate.Substring(4, 2)
                                                                        intDay = strExpiryDate.Substring(6, 2)
                                                                        Dim DT As Date = New Date(intYear, intMonth, intDay)

                                                                        If IsNothing(DT) Then
                                                                            oclSerialNumber.ExpiryDate = Date.Now
                                                                        Else
                                                                            If Len(CStr(DT)) > 0 Then
                                                                                oclSerialNumber.ExpiryDate = DT
                                                                            Else
                                                                                oclSerialNumber.ExpiryDate = Date.Now
                                                                            End If
                                                                        End If
                                                                    Else
                                                                        ' Items without expiry tracking still get the
                                                                        ' current time as ExpiryDate, with ExpiryDateExists
                                                                        ' False.
                                                                        oclSerialNumber.ExpiryDate = Date.Now
                                                                    End If
                                                                    oclSerialNumber.ExpiryDateExists = blnTrackExpiryDate
                                                                    oclSerialNumber.SerialLotType = lngSerialLotType
                                                                    oclSerialNumber.Bin = oRowMobile.Item("BinCode")
                                                                    oclSerialNumber.BinID = CStr(oRowMobile.Item("BinId"))

                                                                    ' Entries are added only while the running total is
                                                                    ' above zero. For example, a first lot of quantity 0
                                                                    ' leaves the total at 0 and is not added.
                                                                    decSN_LNQty = decSN_LNQty + oclSerialNumber.Quantity
                                                                    If decSN_LNQty > 0 Then oSerialNumbers.Add(oclSerialNumber)
                                                                End If

                                                            End If

                                                        Catch ex As Exception
                                                            Call ErrorDialog.Show(ex, Me, False)
                                                            Exit For
                                                        End Try
                                                    Next

                                                    ' A positive total stores the collection on the row
                                                    ' and marks it Assigned; otherwise the row is reset
                                                    ' to an empty Unassigned state.
                                                    If decSN_LNQty > 0 Then
                                                        Me.flxAdjustment.Rows(i).UserData = oSerialNumbers
                                                        Me.flxAdjustment.Item(i, 4) = decSN_LNQty
                                                        Me.flxAdjustment.Item(i, 6) = "Assigned"
                                                    Else
                                                        Me.flxAdjustment.Rows(i).UserData = Nothing
                                                        Me.flxAdjustment.Item(i, 4) = 0D
                                                        Me.flxAdjustment.Item(i, 6) = "Unassigned"
                                                    End If

                                                Catch ex As Exception
                                                    ' A failure while building serial data zeroes column
                                                    ' 4 and marks the row Unassigned, leaving UserData
                                                    ' as it was.
                                                    Call ErrorDialog.Show(ex, Me, False)
                                                    Me.flxAdjustment.Item(i, 4) = 0D
                                                    Me.flxAdjustment.Item(i, 6) = "Unassigned"
                                                Finally
                                                    Try
                                                        ' Closing is wrapped in its own Try so a failure to
                                                        ' close cannot replace the error already handled
                                                        ' above.
                                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                                    Catch

                                                    End Try
                                                End Try
                                            Else
                                                ' For items not tracked by serial or lot, a positive
                                                ' quantity is added to or replaces column 4
                                                ' depending on blnMerge. A zero or negative quantity
                                                ' sets it to 0, even when merging.
                                                If CDec(oRow.Item("Quantity")) > 0 Then
                                                    If blnMerge Then
                                                        Me.flxAdjustment.Item(i, 4) = Me.flxAdjustment.Item(i, 4) + CDec(oRow.Item("Quantity"))
                                                    Else
                                                        Me.flxAdjustment.Item(i, 4) = CDec(oRow.Item("Quantity"))
                                                    End If
                                                Else
                                                    Me.flxAdjustment.Item(i, 4) = 0D
                                                End If
                                            End If

                                            ' FlxAfterEdit receives column 4 and row i, so
                                            ' whatever it does after a column 4 edit also runs for
                                            ' imported values.
                                            FlxAfterEdit(4, i, blnSNLotCancelled)
                                            Exit For
                                        End If
                                    Next

                                End If
                            Catch ex As Exception
                                Call ErrorDialog.Show(ex, Me, False)
                            End Try
                        Next

                        ' With optSetQtyZero checked, rows still holding no value in column 4 get
                        ' 0 and the same FlxAfterEdit call, this time with False.
                        If Me.optSetQtyZero.Checked Then
                            For i = 1 To Me.flxAdjustment.Rows.Count - 1
                                If IsNothing(Me.flxAdjustment.Item(i, 4)) Then
                                    Me.flxAdjustment.Item(i, 4) = 0
                                    FlxAfterEdit(4, i, False)
                                End If
                            Next
                        End If

                        ' Sorting by column 0 orders rows by item code. It runs before the blank
                        ' entry row is appended, so that row stays last.
                        Me.flxAdjustment.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)

                        ValidateGridAddNewIfNeeded()
                    End If
                End If

            Catch ex As Exception
                Call ErrorDialog.Show(ex, Me, False)
            Finally
                blnSNLotCancelled = False
            End Try
        End Sub

        ''' <summary>
        ''' Appends a blank entry row only when every data row has an item code, so the grid never
        ''' ends up with two blank rows. The new row is flagged with IsNewColumn True and scrolled
        ''' into view.
        ''' </summary>
        Private Sub ValidateGridAddNewIfNeeded()
            For i = 1 To Me.flxAdjustment.Rows.Count - 1
                If Len(CStr(Me.flxAdjustment.Item(i, 0))) = 0 Then
                    Exit Sub
                End If
            Next
            Me.flxAdjustment.Rows.Count += 1
            Me.flxAdjustment.Item(Me.flxAdjustment.Rows.Count - 1, StockCountGrid.IsNewColumn) = True
            Me.flxAdjustment.ShowCell(Me.flxAdjustment.Rows.Count - 1, StockCountGrid.PartNumber)
        End Sub

        ''' <summary>
        ''' Column positions in flxAdjustment, numbered 0 to 15 in declaration order. The import
        ''' uses these names for added rows but literal indexes (0, 2, 4, 6, 7) elsewhere, so
        ''' reordering members changes one and not the other.
        ''' </summary>
        Private Enum StockCountGrid
            PartNumber
            Description
            BinLocation
            CurrOnHand
            Variance
            Actual
            SerialLot
            InvSerialNo
            Variance1
            UnitCost
            ActualCost
            VarianceValue
            SerialLotType
            DimentionFlag
            BinId
            IsNewColumn
        End Enum

        ''' <summary>
        ''' Opens InvStockCountFiles as a non-modal window, leaving this form usable while it is
        ''' open.
        ''' </summary>
        Private Sub btnMobileStockCount_Click(sender As Object, e As EventArgs)
            Dim frmInvTransfers As New InvStockCountFiles
            frmInvTransfers.Show()
        End Sub
    End Class
End Namespace
