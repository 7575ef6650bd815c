' Imports a handheld stock-count XML file into the stock count adjustment grid and keeps the
' grid's trailing blank entry row in place. The import sends the file to the ReadPS_XML stored
' procedure, which returns item rows and serial/lot rows. The grid is then updated in three passes
' over the item rows: ask once about merging, add grid rows for item/bin pairs not yet shown, then
' write counts or serial collections into the matching rows. The connection cn, the grid
' flxAdjustment, oSerialNumbers and blnSNLotCancelled are form-level state shared with other parts
' of the form. The smaller handlers lock the form once a count is recorded, open the mobile stock
' count files window, and reset the form for a new document.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports System.Xml

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

#Region "Promtek Import Code"

    ''' <summary>
    ''' Runs the whole import. Every question the user answers No to ends the import at once,
    ''' leaving whatever the grid held at that point. Any other exception is reported through the
    ''' shared error dialog.
    ''' </summary>
    Private Sub btnPromtekImport_Click(sender As Object, e As EventArgs) Handles btnPromtekImport.Click
        Try

            flxAdjustment.Rows.Remove(flxAdjustment.Rows.Count - 1)


            If ofdPromtekFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim fileName As String = ofdPromtekFile.FileName()

            ' Returns when the dialog produced an empty file name.
            If Not Len(fileName) <> 0 Then
                Exit Sub
            End If

            xmlDataDoc = New System.Xml.XmlDataDocument()
            ' With no resolver the loader does not fetch external resources such as DTDs or
            ' entities named in the file.
            xmlDataDoc.XmlResolver = Nothing
            xmlDataDoc.Load(fileName)

            If xmlDataDoc.InnerXml.Length > 0 Then
                Dim ds As New DataSet()
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cmd As New SqlCommand("ReadPS_XML", cn)
                cmd.CommandType = CommandType.StoredProcedure
                ' The document is sent as a typed xml parameter, read through a second
                ' XmlTextReader that also has no resolver.
                cmd.Parameters.Add(New SqlParameter("@XMLFile", SqlDbType.Xml, 0, ParameterDirection.Input, True, 0, 0, vbNullString, DataRowVersion.Current, New SqlXml(New XmlTextReader(xmlDataDoc.InnerXml, XmlNodeType.Document, Nothing) With {.XmlResolver = Nothing})))

                Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
                ' Table 0 holds one row per item and bin (Location, ItemCode, BinCode, ItemDesc,
                ' Quantity, ExpiryDate); table 1 holds serial/lot rows (Location, ItemCode,
                ' BinCode, BinId, LotNumber, Quantity).
                da.Fill(ds)

                ' blnOverwrite records that the merge question has already been asked, so it
                ' appears at most once per import; blnMerge holds the answer for the later passes.
                Dim blnOverwrite As Boolean = False
                Dim blnMerge As Boolean = False

                If Not IsNothing(ds) And ds.Tables.Count > 0 Then
                    Dim dr As DataRow
                    For Each dr In ds.Tables(0).Rows()
                        If StrComp(cboLocation.Text, dr("Location"), CompareMethod.Text) = 0 Then
                            For lngRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                                If StrComp(flxAdjustment.Item(lngRow, AdjColumns.ItemCode), dr("ItemCode"), CompareMethod.Text) = 0 Then
                                    ' The question is raised only when a grid row for an item in
                                    ' the file, at the selected location, already has a count
                                    ' above zero.
                                    If CDec(flxAdjustment.Item(lngRow, AdjColumns.Count)) > 0 And blnOverwrite = False Then
                                        If MessageBox.Show("Stock Count Quantities already exist. Would you like to Merge the Imported Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                                            blnMerge = True
                                        End If
                                        blnOverwrite = True
                                    End If
                                    ' While merging, a serial-tracked row still marked Unassigned
                                    ' cannot be merged. Answering Yes switches the whole import to
                                    ' overwrite mode, not just this row.
                                    If blnMerge And CBool(flxAdjustment.Item(lngRow, AdjColumns.BitInvSerialType)) And flxAdjustment.Item(lngRow, AdjColumns.Status) = "Unassigned" Then
                                        If MessageBox.Show("Serial / Lot Number (" & CStr(flxAdjustment.Item(lngRow, AdjColumns.ItemCode)) & ") hasn't been Assigned. Would you like to Continue and Overwrite the Existing Quantities?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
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
                        For Each dr In ds.Tables(0).Rows()
                            ' A count of one means only the fixed header row is left, so there is
                            ' nothing to search and the item is looked up and added directly.
                            If flxAdjustment.Rows.Count - 1 = 0 Then

                                ' Returns the bin id and the item's serial-tracking flag. When the
                                ' part has no bin with that code at that location, no row comes
                                ' back and nothing is added, so the third pass later finds no grid
                                ' row for it.
                                Dim searchCmd As New SqlClient.SqlCommand("SELECT lngBinId, i.bitInvSerialType FROM tblInvExtBin eb INNER JOIN tblInvLocBin lb ON eb.strLocname = lb.strLocname AND eb.lngBinId = lb.lngid JOIN tblInv AS i ON eb.strPartNumber = i.strPartNumber WHERE eb.strPartNumber = @SQstrPartNumber AND lb.strBinCode = @SQstrBinCode AND lb.strLocName = @SQstrLocName ", cn)
                                searchCmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(dr("ItemCode")))
                                searchCmd.Parameters.AddWithValue("@SQstrLocName", CStr(dr("Location")))
                                searchCmd.Parameters.AddWithValue("@SQstrBinCode", CStr(dr("BinCode")))
                                If cn.State <> ConnectionState.Open Then cn.Open()

                                Using sdr As SqlDataReader = searchCmd.ExecuteReader
                                    If sdr.HasRows Then
                                        sdr.Read()

                                        Dim row = flxAdjustment.Rows.Add()
                                        row(StockCountGrid.PartNumber) = CStr(dr("ItemCode"))
                                        row(StockCountGrid.Description) = CStr(dr("ItemDesc"))
                                        row(StockCountGrid.BinLocation) = CStr(dr("BinCode"))
                                        row(StockCountGrid.BinId) = CLng(sdr(0))
                                        row(StockCountGrid.InvSerialNo) = CBool(sdr(1))
                                        row(StockCountGrid.CurrOnHand) = CDec(0)
                                        row(StockCountGrid.IsNewColumn) = False

                                    End If
                                End Using
                            Else
                                ' The upper bound is evaluated once, so a row added on the last
                                ' iteration does not extend this loop.
                                For lngRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                                    ' A grid row counts as present only when both item code and
                                    ' bin code match. Otherwise the lookup and add run once the
                                    ' last row has been checked without a match.
                                    If StrComp(flxAdjustment.Item(lngRow, AdjColumns.ItemCode), dr("ItemCode"), CompareMethod.Text) = 0 And StrComp(flxAdjustment.Item(lngRow, AdjColumns.BinCode), dr("BinCode"), CompareMethod.Text) = 0 Then
                                        Exit For
                                    ElseIf lngRow = flxAdjustment.Rows.Count - 1 Then
                                        Dim searchCmd As New SqlClient.SqlCommand("SELECT lngBinId, i.bitInvSerialType FROM tblInvExtBin eb INNER JOIN tblInvLocBin lb ON eb.strLocname = lb.strLocname AND eb.lngBinId = lb.lngid JOIN tblInv AS i ON eb.strPartNumber = i.strPartNumber WHERE eb.strPartNumber = @SQstrPartNumber AND lb.strBinCode = @SQstrBinCode AND lb.strLocName = @SQstrLocName ", cn)
                                        searchCmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(dr("ItemCode")))
                                        searchCmd.Parameters.AddWithValue("@SQstrLocName", CStr(dr("Location")))
                                        searchCmd.Parameters.AddWithValue("@SQstrBinCode", CStr(dr("BinCode")))
                                        If cn.State <> ConnectionState.Open Then cn.Open()

                                        Using sdr As SqlDataReader = searchCmd.ExecuteReader
                                            If sdr.HasRows Then
                                                sdr.Read()

                                                Dim row = flxAdjustment.Rows.Add()
                                                row(StockCountGrid.PartNumber) = CStr(dr("ItemCode"))
                                                row(StockCountGrid.Description) = CStr(dr("ItemDesc"))
                                                row(StockCountGrid.BinLocation) = CStr(dr("BinCode"))
                                                row(StockCountGrid.BinId) = CLng(sdr(0))
                                                row(StockCountGrid.InvSerialNo) = CBool(sdr(1))
                                                row(StockCountGrid.CurrOnHand) = CDec(0)
                                                row(StockCountGrid.IsNewColumn) = False

                                            End If
                                        End Using
                                    End If
                                Next
                            End If
                        Next
                    Catch ex As Exception

                    Finally
                        ' Any exception in the adding pass ends it without a message, keeping the
                        ' rows added so far. The import then continues with the third pass.
                        If cn.State = ConnectionState.Open Then
                            cn.Close()
                        End If
                    End Try

                    ' Third pass: each item row for the selected location is applied to the first
                    ' grid row with the same item code. Bin is not compared here. So several file
                    ' rows for one item all land on that row: merging adds them up, otherwise each
                    ' one replaces the last.
                    For Each dr In ds.Tables(0).Rows()
                        Try
                            If StrComp(cboLocation.Text, dr("Location"), CompareMethod.Text) = 0 Then
                                For lngRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                                    If StrComp(flxAdjustment.Item(lngRow, AdjColumns.ItemCode), dr("ItemCode"), CompareMethod.Text) = 0 Then

                                        'routine to add serial numbers to adjustment grid.
                                        If flxAdjustment.Item(lngRow, AdjColumns.BitInvSerialType) Then
                                            Try
                                                If cn.State <> ConnectionState.Open Then cn.Open()
                                                Dim iSerialLotType As Integer = 0
                                                Dim strBuyUnit As String = "EA"
                                                Dim blnExpiryDateExists As Boolean = False
                                                Dim decCount As Decimal = CDec(0)

                                                ' ISNULL makes an item without a serial type read as
                                                ' type 0 with no expiry tracking.
                                                Dim serialCmd As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), tblInv.strBuyUnit FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                                serialCmd.Parameters.AddWithValue("@SQPart", CStr(flxAdjustment.Item(lngRow, AdjColumns.ItemCode)))
                                                Using sdr As SqlDataReader = serialCmd.ExecuteReader
                                                    ' If the part is not found, reading the first column
                                                    ' throws, and the catch below marks the row
                                                    ' Unassigned with a zero count.
                                                    sdr.Read()
                                                    iSerialLotType = CType(sdr(0), Integer)
                                                    blnExpiryDateExists = CType(sdr(1), Boolean)
                                                    strBuyUnit = CType(sdr(2), String)
                                                    sdr.Close()
                                                End Using

                                                oSerialNumbers = New clSerialNumbers


                                                ' When merging into a row that already carries
                                                ' serials, the existing collection is extended and
                                                ' its count becomes the starting total; otherwise a
                                                ' fresh empty collection is used.
                                                If blnMerge = True And Not (flxAdjustment.Rows(lngRow).UserData Is Nothing) Then
                                                    decCount = decCount + CDec(flxAdjustment.Item(lngRow, AdjColumns.Count))
                                                    oSerialNumbers = CType(flxAdjustment.Rows(lngRow).UserData, clSerialNumbers)
                                                End If

                                                ' Makes the duplicate-serial question appear only
                                                ' once per item. After a Yes, later duplicates are
                                                ' skipped silently.
                                                Dim blnHasAlreadySkippedAlertsOnMerge As Boolean = False
                                                For Each drSerial As DataRow In ds.Tables(1).Rows()
                                                    Try
                                                        Dim blnSkip As Boolean = False
                                                        If StrComp(cboLocation.Text, drSerial("Location"), CompareMethod.Text) = 0 AndAlso StrComp(flxAdjustment.Item(lngRow, AdjColumns.ItemCode), drSerial("ItemCode"), CompareMethod.Text) = 0 Then
                                                            ' Only type 0 entries are checked for duplicates,
                                                            ' and each one counts as a single unit. Other types
                                                            ' take their quantity from the serial row.
                                                            If iSerialLotType = 0 Then

                                                                If oSerialNumbers.SerialNumberExists(drSerial("LotNumber")) = True Then
                                                                    blnSkip = True
                                                                    If blnHasAlreadySkippedAlertsOnMerge = False Then
                                                                        Dim diagResult As DialogResult = MessageBox.Show("Item (" & CStr(drSerial("ItemCode")) & "): Duplicate Serial Number Exists (" & CStr(drSerial("LotNumber")) & "). Would you like to Continue and Ignore Duplicate Serial Numbers?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                                                                        If diagResult = Windows.Forms.DialogResult.No Then
                                                                            Exit Sub
                                                                        End If
                                                                        blnHasAlreadySkippedAlertsOnMerge = True
                                                                    End If
                                                                End If
                                                            End If

                                                            If Not blnSkip Then
                                                                Dim oSN As New clSerialNumber
                                                                oSN.SerialNumber = drSerial("LotNumber")
                                                                oSN.Location = cboLocation.Text
                                                                If iSerialLotType = 0 Then
                                                                    oSN.Quantity = CDec(1)
                                                                Else
                                                                    oSN.Quantity = CDec(drSerial("Quantity"))
                                                                End If
                                                                oSN.Unit = strBuyUnit

                                                                If blnExpiryDateExists = True Then
                                                                    Dim strExpiryDate As String
                                                                    ' The expiry date comes from the item row dr, not
                                                                    ' the serial row, so every serial added for this
                                                                    ' item gets the same date.
                                                                    strExpiryDate = CStr(dr("ExpiryDate"))
                                                                    Dim strYear As Integer = 0
                                                                    Dim strMonth As Integer = 0
                                                                    Dim strDay As Integer = 0
                                                                    strYear = CInt(strExpiryDate.Substring(0, 4))
                                                                    strMonth = CInt(strExpiryDate.Substring(4, 2))
                                                                    strDay = CInt(strExpiryDate.Substring(6, 2))
                                                                    Dim dtExpiryDate As New Date(strYear, strMonth, strDay)
                                                                    If IsNothing(dtExpiryDate) Then
                                                                        oSN.ExpiryDate = Date.Now()
                                                                    Else
                                                                        If Len(CStr(dtExpiryDate)) > 0 Then
                                                                            oSN.ExpiryDate = dtExpiryDate
                                                                        Else
                                                                            oSN.ExpiryDate = Date.Now()
                                                                        End If
                                                                    End If
                                                                Else
                                                                    oSN.ExpiryDate = Date.Now()
                                                                End If

                                                                oSN.ExpiryDateExists = blnExpiryDateExists
                                                                oSN.SerialLotType = iSerialLotType
                                                                oSN.Bin = drSerial("BinCode")
                                                                ' BinId is converted to text and then to Long, so a
                                                                ' numeric value in any form is accepted.
                                                                oSN.BinID = CLng(CType(drSerial("BinId"), String))
                                                                decCount = decCount + oSN.Quantity

                                                                ' An entry is kept only while the running total is
                                                                ' positive. For example, a first lot with quantity 0
                                                                ' leaves the total at 0 and is not added.
                                                                If decCount > 0 Then
                                                                    oSerialNumbers.Add(oSN)
                                                                End If
                                                            End If
                                                        End If
                                                    Catch exInsert As Exception
                                                        ' An error on one serial row stops processing the
                                                        ' remaining serial rows for this item. The total
                                                        ' gathered so far is still applied below.
                                                        mSystemVariables.ErrorDialog.Show(exInsert, Me, False)
                                                        Exit For
                                                    End Try
                                                Next

                                                ' A positive total stores the collection on the row
                                                ' and marks it Assigned. A zero total clears the row
                                                ' back to Unassigned.
                                                If decCount > 0 Then
                                                    flxAdjustment.Rows(lngRow).UserData = oSerialNumbers
                                                    flxAdjustment.Item(lngRow, AdjColumns.Count) = decCount
                                                    flxAdjustment.Item(lngRow, AdjColumns.Status) = "Assigned"
                                                Else
                                                    flxAdjustment.Rows(lngRow).UserData = Nothing
                                                    flxAdjustment.Item(lngRow, AdjColumns.Count) = CDec(0)
                                                    flxAdjustment.Item(lngRow, AdjColumns.Status) = "Unassigned"
                                                End If

                                            Catch exResults As Exception
                                                mSystemVariables.ErrorDialog.Show(exResults, Me, False)
                                                flxAdjustment.Item(lngRow, AdjColumns.Count) = CDec(0)
                                                flxAdjustment.Item(lngRow, AdjColumns.Status) = "Unassigned"
                                            Finally
                                                Try
                                                    If Not cn.State = ConnectionState.Closed Then
                                                        cn.Close()
                                                    End If
                                                Catch
                                                End Try
                                            End Try
                                        Else
                                            ' For items without serial tracking, a positive
                                            ' quantity is added when merging or replaces the count
                                            ' otherwise. Zero or negative quantities set the count
                                            ' to 0.
                                            If CDec(dr("Quantity")) > 0 Then
                                                If blnMerge = True Then
                                                    flxAdjustment.Item(lngRow, AdjColumns.Count) = flxAdjustment.Item(lngRow, AdjColumns.Count) + CDec(dr("Quantity"))
                                                Else
                                                    flxAdjustment.Item(lngRow, AdjColumns.Count) = CDec(dr("Quantity"))
                                                End If
                                            Else
                                                flxAdjustment.Item(lngRow, AdjColumns.Count) = CDec(0)
                                            End If
                                        End If

                                        ' Applies the same after-edit handling the grid runs for a
                                        ' manual edit of the Count column, passing the current
                                        ' cancellation flag.
                                        FlxAfterEdit(AdjColumns.Count, lngRow, blnSNLotCancelled)
                                        ' Only the first grid row with this item code is updated.
                                        Exit For
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)

                        End Try

                    Next
                    'Qty can be 0
                    If optSetQtyZero.Checked = True Then
                        ' With the set-to-zero option on, rows the file never touched get an
                        ' explicit count of 0 and go through the same after-edit handling.
                        For lngRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                            If flxAdjustment.Item(lngRow, AdjColumns.Count) Is Nothing = True Then
                                flxAdjustment.Item(lngRow, AdjColumns.Count) = 0
                                FlxAfterEdit(AdjColumns.Count, lngRow, False)
                            End If
                        Next
                    End If

                    ' Sorts the rows ascending on grid column 1.
                    flxAdjustment.Sort(SortFlags.Ascending, 1)
                    ValidateGridAddNewIfNeeded()

                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Clears the cancellation flag whether the import succeeded, failed or was abandoned,
            ' so the next edit starts from False.
            blnSNLotCancelled = False
        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Adds a blank entry row only when none exists. It returns early at the first row whose item
    ''' code is empty or missing, because such a row is already available for typing.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        For lngRow2 As Integer = 1 To flxAdjustment.Rows.Count - 1
            Dim strPart As String = CStr(flxAdjustment.Item(lngRow2, AdjColumns.ItemCode))
            If Len(strPart) = 0 Then
                Exit Sub
            End If
        Next

        ' Growing Rows.Count by one appends the new row at the bottom.
        flxAdjustment.Rows.Count += 1
        flxAdjustment.Item(flxAdjustment.Rows.Count - 1, AdjColumns.IsNewColumn) = True 'mark row as new row
        ' Scrolls the grid so the new row's item code cell is visible.
        flxAdjustment.ShowCell(flxAdjustment.Rows.Count - 1, AdjColumns.ItemCode)
    End Sub

    ''' <summary>
    ''' Makes the form read-only once a count is recorded: the record button and menu, the top
    ''' panel, grid editing and the department picker are disabled. Only the adjustment centres menu
    ''' is enabled.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        btnRecord.Enabled = False
        RecDocumentToolStripMenuItem.Enabled = False
        pnlTop.Enabled = False
        flxAdjustment.AllowEditing = False
        cboDepartment.Enabled = False
        mnuAdjCenters.Enabled = True
    End Sub

    Private Sub btnMobileStockCount_Click(sender As Object, e As EventArgs) Handles btnMobileStockCount.Click
        ' Opens the mobile stock count files window without blocking this form.
        Dim frmSC As New Global.Palladium.Views.Inventory.InvStockCountFiles
        frmSC.Show()
    End Sub
    ''' <summary>
    ''' Shared by the New button and the File &gt; New menu: clears and refreshes the form, then
    ''' updates the attachment button for the form's current temporary identifier.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False, False, True)
        RefreshForm()

        'Set Existing Files
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

End Class
End Namespace
