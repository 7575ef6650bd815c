' Records a pick ticket inside one SQL transaction on the form's connection. When an
' already-recorded ticket is being adjusted and picking is allowed, it first reverses the earlier
' stock, bin and serial/lot postings. It then rewrites the ticket header, line quantities, bin
' rows and serial rows from the flxSales grid, and posts stock-transfer entries to the inventory
' journal and GL. It also moves attached documents from the temporary key to the ticket number and
' commits. After the commit it reloads every serial-tracked line into oSerialNumbersAdjusts, which
' the adjusting path of the next save reads.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSharedMethods
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits Form

#Region "Document Process"
    ''' <summary>
    ''' Works entirely from form state: txtPTNumber, flxSales, lstBOM, listInvBinExtRowId,
    ''' listInvBinExtRowIdBOM, oSerialNumbersAdjusts, blnIsPickingAllow, blnAdjusting and
    ''' strTempGuid. It sets blnInvEntries to True when a line posts a pick-bin transfer but never
    ''' resets it, and the GL step reads it. On failure it rolls back and shows the error. On
    ''' success it locks the form and refreshes the other forms.
    ''' </summary>
    Private Sub ProcessDocument()
        '----if critical aborted then nothing is recorded>>
        Dim trn As SqlTransaction = Nothing
        ' Every write up to trn.Commit runs on trn. A throw anywhere, including the
        ' subsequent-movement check on serials, therefore undoes the whole save.
        Try

RETRY_CONNECTION:
            ' State 1 is ConnectionState.Open, so the connection is opened only when it isn't
            ' already open.
            If cn.State <> 1 Then cn.Open()
1:          trn = cn.BeginTransaction

            'invEntry for adjust prev
            If blnIsPickingAllow AndAlso blnAdjusting = True Then
                Dim lngTrcID As Long
                ' Looks up the journal ID stored in tblInvoiceDoc under the pick ticket number.
                Dim cmd As New SqlCommand("SELECT lngJourID FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn, trn)
                cmd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                lngTrcID = cmd.ExecuteScalar
                ' InvAdjComAll collects the previously picked lines. inven is a separate inventory
                ' entry that posts the reversal with its own journal and tracking, apart from
                ' invenn further down.
                Dim InvAdjComAll As New clInvAdj
                Dim inven As New clInvEntry(trn, clInvEntry.InvEntryType.Sales, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)
                Dim InvAdjComItm As clInvAdjItem
                ' Joining through tblInvTracking on both strSource and lngInvTrackID means lines
                ' come back only when the ticket's header still points at a tracking record whose
                ' source is this ticket. A ticket whose lngInvTrackID was cleared to NULL at its
                ' last save yields no lines here, so nothing is reversed.
                cmd = New SqlCommand("SELECT tblPickTicketsDT.strPartNumber, tblPickTicketsDT.strLocation, tblPickTicketsDT.decQtyPicked, tblPickTicketsDT.intLineNo FROM tblPickTickets INNER JOIN tblPickTicketsDT ON tblPickTickets.strPkTkDocID = tblPickTicketsDT.strPkTkDocID INNER JOIN tblInvTracking ON tblPickTickets.strPkTkDocID = tblInvTracking.strSource AND tblPickTickets.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblPickTickets.strPkTkDocID = @SQDocID) ORDER BY tblPickTicketsDT.intLineNo", cn, trn)
                cmd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                Using dr As SqlDataReader = cmd.ExecuteReader
                    Do While dr.Read = True
                        InvAdjComItm = New clInvAdjItem
                        InvAdjComItm.PartNumber = dr.Item(0)
                        InvAdjComItm.Location = dr.Item(1)
                        ' Negates the stored picked quantity, so a line picked as 5 is carried as
                        ' -5.
                        InvAdjComItm.Qty = dr.Item(2) * -1
                        InvAdjComItm.LineNo = dr.Item(3)
                        InvAdjComAll.Add(InvAdjComItm)
                    Loop
                    dr.Close()
                End Using

                ' Lines with zero picked quantity add no entries.
                For Each oItem As clInvAdjItem In InvAdjComAll
                    If oItem.Qty <> 0 Then
                        inven.Add(oItem.PartNumber, oItem.Location, oItem.Qty, oItem.LineNo, False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, lstBOM.Where(Function(x As InvBOM) x.intMainLineNo = oItem.LineNo).ToList)
                        inven.Add(oItem.PartNumber, oItem.Location, oItem.Qty * -1, oItem.LineNo, False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, lstBOM.Where(Function(x As InvBOM) x.intMainLineNo = oItem.LineNo * -1).ToList)
                    End If
                Next


                ' Holds one reversal row per bin row of the ticket's current tracking record.
                Dim listInvBinExtIssBase As New List(Of InvBinExt)
                'Bin handling
                'issue in case of picking
                cmd = New SqlCommand("SELECT tblInvTrackingDT.strPartNumber, tblInvTrackingDT.strLocName, tblInvTrackingDTBin.decQty, tblInvTrackingDT.intLineNo, tblInvTrackingDTBin.lngBinId FROM tblInvTrackingDTBin INNER JOIN tblInvTrackingDT ON tblInvTrackingDTBin.lngInvTrackId = tblInvTrackingDT.lngInvTrackID AND tblInvTrackingDTBin.intLineNo = tblInvTrackingDT.intLineNo INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID AND SIGN(tblInvTrackingDTBin.decQty)=SIGN(tblInvTrackingDT.decQty) INNER JOIN tblPickTickets ON tblPickTickets.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE tblPickTickets.strPkTkDocID = @SQDocID", cn, trn)
                cmd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                Using dr As SqlDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        Dim ix As New InvBinExt
                        ix.strPartNumber = dr("strPartNumber")
                        ix.strLocName = dr("strLocName")
                        ' Negates the bin quantity, so a bin row of +5 becomes an issue of -5 in
                        ' the reversal.
                        ix.decIssueQty = dr("decQty") * -1
                        ix.intRowId = dr("intLineNo")
                        ix.lngBinId = CInt(dr("lngBinId"))
                        listInvBinExtIssBase.Add(ix)
                    Loop
                    dr.Close()
                End Using



                ' Each nonzero reversal row is posted to its bin together with the BOM bin rows
                ' whose main row id matches its row id.
                If Not IsNothing(listInvBinExtIssBase) And listInvBinExtIssBase.Count > 0 Then
                    Dim listInvBinExtIss As List(Of InvBinExt) = listInvBinExtIssBase
                    For Each oItem In listInvBinExtIss
                        If oItem.decIssueQty <> 0 Then inven.AddBinEntries(oItem.strPartNumber, oItem.strLocName, oItem.decIssueQty, oItem.intRowId, oItem.lngBinId, listInvBinExtRowIdBOM.Where(Function(x As InvBinExt) x.intMainRowId = oItem.intRowId).ToList)
                    Next
                End If
                ' The reversal journal is committed before its tracking transaction. The tracking
                ' transaction is recorded under the PickTicket module with journal number 0 and
                ' the customer number.
                inven.uCommitJournal()
                inven.uCommitInvTrans(0, PL_InvTrackingModuleTypes.PickTicket, txtPTNumber.Text, txtCustNumber.Text)

                'serial stuff
                If Not oSerialNumbersAdjusts Is Nothing Then
                    ' Rows are filled positionally through ItemArray, so the column order here
                    ' must match slots 0 to 12 of arrSerialValues below. The bulk copy then maps
                    ' the columns by name.
                    Dim dtSerials As New DataTable
                    dtSerials.Columns.Add(New DataColumn("strPartNumber", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("strSerialNumber", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("strUserName", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("dteUpdatedDate", GetType(Date)))
                    dtSerials.Columns.Add(New DataColumn("intType", GetType(Integer)))
                    dtSerials.Columns.Add(New DataColumn("strDocID", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("intLineNo", GetType(Integer)))
                    dtSerials.Columns.Add(New DataColumn("decQty", GetType(Decimal)))
                    dtSerials.Columns.Add(New DataColumn("strLocation", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("intStatus", GetType(Integer)))
                    dtSerials.Columns.Add(New DataColumn("bitExpiryDate", GetType(Boolean)))
                    dtSerials.Columns.Add(New DataColumn("dteExpiryDate", GetType(String)))
                    dtSerials.Columns.Add(New DataColumn("lngBinId", GetType(Long)))
                    ' Walks the serials reloaded after the previous save, one clSerialNumberAdjust
                    ' per stored serial or lot row.
                    For Each oSerialNumberAdjust As clSerialNumberAdjust In oSerialNumbersAdjusts
                        ' The pick bin is read from grid column 18 of the row whose index is the
                        ' serial's LineNumber. LineNumber holds the intLineNo stored with the
                        ' serial row.
                        Dim lngPickBinId = CLng(flxSales.Item(oSerialNumberAdjust.LineNumber, 18))
                        ' Only serials whose line had a pick bin are reversed, and only when
                        ' LastDoc is empty. LastDoc is set during the post-commit reload when the
                        ' serial's last status or document shows a later movement, so such serials
                        ' are left untouched.
                        If blnIsPickingAllow And lngPickBinId > 0 AndAlso oSerialNumberAdjust.LastDoc.Length = 0 Then
                            Dim intCheckingVal = 0 'LastStatus
                            ' intCheckingVal ends as 1, the status this method writes as 'Sold'
                            ' further down.
                            intCheckingVal = 1
                            ' The subsequent-movement check applies to single serials (type 0)
                            ' only; lots skip it.
                            If oSerialNumberAdjust.SerialLotType = 0 Then
                                cmd = New SqlCommand("SELECT intStatus, strLocName FROM tblInvSerialExt WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, trn)
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", oSerialNumberAdjust.PartNumber)
                                cmd.Parameters.AddWithValue("@SQstrSerialNumber", oSerialNumberAdjust.SerialNumber)
                                Using dr As SqlDataReader = cmd.ExecuteReader
                                    If dr.HasRows = True Then
                                        dr.Read()
                                        ' StrComp compares the text forms. A current status of 1
                                        ' ("1" against "1") or a stored location that differs
                                        ' case-insensitively from the adjust's location aborts the
                                        ' save, rolling everything back.
                                        If StrComp(intCheckingVal, CInt(dr(0))) = 0 Or StrComp(oSerialNumberAdjust.Location, dr(1), CompareMethod.Text) <> 0 Then
                                            Throw New InvalidUserOperationException("Can't Adjust Serial Items that Contain Subsequent Movement - " & oSerialNumberAdjust.SerialNumber)
                                        End If
                                    End If
                                    dr.Close()
                                End Using
                            End If
                            Dim decQty As Decimal
                            Dim intStatus As Integer = 0
                            ' 13 slots, indexes 0 to 12, one per dtSerials column in the same
                            ' order.
                            Dim arrSerialValues(12)
                            decQty = 0
                            arrSerialValues(5) = txtPTNumber.Text
                            arrSerialValues(6) = oSerialNumberAdjust.LineNumber
                            arrSerialValues(2) = PL_oCurrentUser.UserName
                            arrSerialValues(3) = Today
                            arrSerialValues(4) = 2 'PickTicket
                            arrSerialValues(0) = oSerialNumberAdjust.PartNumber
                            arrSerialValues(8) = oSerialNumberAdjust.Location
                            arrSerialValues(9) = 1 'Sold
                            decQty = oSerialNumberAdjust.Quantity
                            ' intStatus becomes 1 and is reused as the tblInvSerialExt status when
                            ' the serial is written back to its original bin.
                            intStatus = arrSerialValues(9)
                            arrSerialValues(7) = oSerialNumberAdjust.Quantity
                            arrSerialValues(1) = oSerialNumberAdjust.SerialNumber
                            arrSerialValues(10) = oSerialNumberAdjust.ExpiryDateExists
                            If oSerialNumberAdjust.ExpiryDateExists Then
                                ' The date is stored as text because the dteExpiryDate column of
                                ' dtSerials is typed String.
                                arrSerialValues(11) = oSerialNumberAdjust.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")
                            Else
                                arrSerialValues(11) = DBNull.Value
                            End If
                            arrSerialValues(12) = oSerialNumberAdjust.BinID

                            ' The first history row records the serial back in its original bin
                            ' (BinID) with status 1.
                            Dim dr3 As DataRow = dtSerials.NewRow
                            dr3.ItemArray = arrSerialValues
                            dtSerials.Rows.Add(dr3)

                            'adding an extra serial status for picked
                            dr3 = dtSerials.NewRow
                            ' The second row reuses the same array with the grid's pick bin and
                            ' status 2. Assigning ItemArray copies the values, so these changes
                            ' don't alter the row already added.
                            arrSerialValues(12) = CLng(flxSales.Item(oSerialNumberAdjust.LineNumber, 18))
                            arrSerialValues(9) = 2 'Picked
                            dr3.ItemArray = arrSerialValues
                            dtSerials.Rows.Add(dr3)



                            'Add to New DocumentLocation
                            Dim cnn As Object = New SqlCommand
                            ' cnn writes to the pick bin from grid column 18, and cnn2 writes to
                            ' the serial's original BinID. Their parameters are completed at
                            ' different points below.
                            cnn.Connection = cn
                            cnn.Transaction = trn
                            Dim cnn2 As New SqlCommand
                            cnn2.Connection = cn
                            cnn2.Transaction = trn

                            ' Lot type 1: the lot quantity is added back to the original bin row
                            ' and taken off the pick bin row.
                            If oSerialNumberAdjust.SerialLotType = 1 Then

                                ' Checks whether a lot row exists for this part, lot, location and
                                ' original bin. If it does, cnn2 adds the quantity to it; if not,
                                ' cnn2 inserts one. Example: a lot of 10 in bin 7 with no row yet
                                ' inserts a row with quantity 10.
                                Dim sqlCmd0 As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinID", cn, trn)
                                sqlCmd0.Parameters.AddWithValue("@SQPartNumber", oSerialNumberAdjust.PartNumber)
                                sqlCmd0.Parameters.AddWithValue("@SQLotNumber", oSerialNumberAdjust.SerialNumber)
                                sqlCmd0.Parameters.AddWithValue("@SQLocName", oSerialNumberAdjust.Location)
                                sqlCmd0.Parameters.AddWithValue("@SQlngBinId", CStr(oSerialNumberAdjust.BinID))

                                If sqlCmd0.ExecuteScalar > 0 Then
                                    cnn2.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate, bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId"
                                Else
                                    cnn2.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinId,GetDate())"
                                End If
                                ' Only the parameters specific to the lot branch are added here.
                                ' Part, location, quantity, date and bin are added to cnn2 after
                                ' the If, so cnn2 must not run before then.
                                cnn2.Parameters.AddWithValue("@SQLotNumber", oSerialNumberAdjust.SerialNumber)
                                cnn2.Parameters.AddWithValue("@SQbitExpiryDate", oSerialNumberAdjust.ExpiryDateExists)
                                If oSerialNumberAdjust.ExpiryDateExists = True Then
                                    cnn2.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerialNumberAdjust.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    cnn2.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                End If

                                ' The same existence check, but against the pick bin from the grid
                                ' rather than the serial's BinID.
                                Dim sqlCmdQ As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinID", cn, trn)
                                sqlCmdQ.Parameters.AddWithValue("@SQPartNumber", oSerialNumberAdjust.PartNumber)
                                sqlCmdQ.Parameters.AddWithValue("@SQLotNumber", oSerialNumberAdjust.SerialNumber)
                                sqlCmdQ.Parameters.AddWithValue("@SQLocName", oSerialNumberAdjust.Location)
                                sqlCmdQ.Parameters.AddWithValue("@SQlngBinId", CLng(flxSales.Item(oSerialNumberAdjust.LineNumber, 18)))

                                If sqlCmdQ.ExecuteScalar > 0 Then
                                    ' When the row exists, the lot quantity is subtracted from the
                                    ' pick bin. Example: a pick-bin row of 10 with a lot quantity
                                    ' of 10 is left at 0.
                                    cnn.CommandText = "UPDATE tblInvLotExt SET decQty = decQty - @SQQty, dteUpdatedDate = @SQUpdatedDate, bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId"
                                Else
                                    ' When no pick-bin row exists, the INSERT stores @SQQty as
                                    ' given.
                                    cnn.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinId,GetDate())"
                                End If

                                cnn.Parameters.AddWithValue("@SQLotNumber", oSerialNumberAdjust.SerialNumber)

                                cnn.Parameters.AddWithValue("@SQbitExpiryDate", oSerialNumberAdjust.ExpiryDateExists)
                                If oSerialNumberAdjust.ExpiryDateExists = True Then
                                    cnn.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerialNumberAdjust.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    cnn.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                End If

                                cnn.Parameters.AddWithValue("@SQPartNumber", oSerialNumberAdjust.PartNumber)
                                cnn.Parameters.AddWithValue("@SQLocName", oSerialNumberAdjust.Location)
                                cnn.Parameters.AddWithValue("@SQQty", decQty)
                                cnn.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                                cnn.Parameters.AddWithValue("@SQlngBinId", CLng(flxSales.Item(oSerialNumberAdjust.LineNumber, 18)))
                                ' cnn runs only in the lot branch. cnn2 runs after the If for both
                                ' lot and serial.
                                cnn.ExecuteNonQuery()


                            Else
                                ' Single serials are matched on part and serial number only. An
                                ' existing row is moved to the original location and bin with
                                ' status 1 and the ticket as its document; a missing row is
                                ' inserted with dimension values.
                                Dim sqlCmd As New SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, trn)
                                sqlCmd.Parameters.AddWithValue("@SQPartNumber", oSerialNumberAdjust.PartNumber)
                                sqlCmd.Parameters.AddWithValue("@SQSerialNumber", oSerialNumberAdjust.SerialNumber)

                                If sqlCmd.ExecuteScalar > 0 Then
                                    cnn2.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty, intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                                Else
                                    cnn2.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQPartNumber,@SQSerialNumber,@SQLocName,@SQQty,@SQStatus,@SQDocID,@SQUpdatedDate,@SQDimensionExist,@SQDimension,@SQlngBinId,GetDate())"
                                End If
                                cnn2.Parameters.AddWithValue("@SQSerialNumber", oSerialNumberAdjust.SerialNumber)
                                cnn2.Parameters.AddWithValue("@SQStatus", intStatus)
                                cnn2.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                                ' Dimension parameters are needed only by the INSERT text. The
                                ' UPDATE text ignores them.
                                If oSerialNumberAdjust.DimensionExists Then
                                    cnn2.Parameters.AddWithValue("@SQDimensionExist", True)
                                    cnn2.Parameters.AddWithValue("@SQDimension", oSerialNumberAdjust.Dimension)
                                Else
                                    cnn2.Parameters.AddWithValue("@SQDimensionExist", False)
                                    cnn2.Parameters.AddWithValue("@SQDimension", "")
                                End If

                            End If
                            ' These parameters are shared by the lot and serial forms of cnn2. The
                            ' bin is the serial's original BinID, not the pick bin.
                            cnn2.Parameters.AddWithValue("@SQPartNumber", oSerialNumberAdjust.PartNumber)
                            cnn2.Parameters.AddWithValue("@SQLocName", oSerialNumberAdjust.Location)
                            cnn2.Parameters.AddWithValue("@SQQty", decQty)
                            cnn2.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                            cnn2.Parameters.AddWithValue("@SQlngBinId", oSerialNumberAdjust.BinID)
                            cnn2.ExecuteNonQuery()
                        End If
                    Next

                    ' Both history rows for every reversed serial are written in a single bulk
                    ' insert within trn.
                    If dtSerials.Rows.Count > 0 Then
                        Dim bulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default, trn)
                        bulkCopy.DestinationTableName = "tblSerialNumberTracking"
                        bulkCopy.ColumnMappings.Add("strPartNumber", "strPartNumber")
                        bulkCopy.ColumnMappings.Add("strSerialNumber", "strSerialNumber")
                        bulkCopy.ColumnMappings.Add("strUserName", "strUserName")
                        bulkCopy.ColumnMappings.Add("dteUpdatedDate", "dteUpdatedDate")
                        bulkCopy.ColumnMappings.Add("intType", "intType")
                        bulkCopy.ColumnMappings.Add("strDocID", "strDocID")
                        bulkCopy.ColumnMappings.Add("intLineNo", "intLineNo")
                        bulkCopy.ColumnMappings.Add("decQty", "decQty")
                        bulkCopy.ColumnMappings.Add("strLocation", "strLocation")
                        bulkCopy.ColumnMappings.Add("intStatus", "intStatus")
                        bulkCopy.ColumnMappings.Add("bitExpiryDate", "bitExpiryDate")
                        bulkCopy.ColumnMappings.Add("dteExpiryDate", "dteExpiryDate")
                        ' The destination column is named lngBinID. Only the letter case differs
                        ' from the source column.
                        bulkCopy.ColumnMappings.Add("lngBinId", "lngBinID")
                        ' The timeout is in seconds, so 15 * 60 allows 900 seconds for the copy.
                        bulkCopy.BulkCopyTimeout = 15 * 60
                        bulkCopy.WriteToServer(dtSerials)
                    End If

                End If
                'Final Revert
                cmd = New SqlCommand("UPDATE tblInvTracking SET intModule = 8 WHERE intModule = 2 AND strSource = @SQSource", cn, trn)
                ' Relabels this ticket's tracking rows from intModule 2 to intModule 8. The next
                ' statement then clears the transferred flag. Both run only on the adjusting path.
                cmd.Parameters.AddWithValue("@SQSource", txtPTNumber.Text)
                cmd.ExecuteNonQuery()

                cmd = New SqlCommand("UPDATE tblPickTickets SET bitStockTransferred = 0 WHERE strPkTkDocID = @SQstrPkTkDocID", cn, trn)
                cmd.Parameters.AddWithValue("@SQstrPkTkDocID", txtPTNumber.Text)
                cmd.ExecuteNonQuery()

            End If
            ' invenn is created on every save. Its m_lngTrackId goes into the header below before
            ' any line is added. If no line posts a transfer, the else branch further down sets
            ' lngInvTrackId back to NULL.
            Dim invenn As New clInvEntry(trn, clInvEntry.InvEntryType.Sales, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment) 'Stock Adjustments


            'Update pickTickets
            Dim sqlCmd3 As SqlCommand = New SqlCommand("UPDATE tblPickTickets SET strUserName = @SQstrUserName,dteSystemDate = @SQdteSystemDate,bitPicked = 1,dtePicked = @SQdtePicked, strPTNote = @SQPTNote, lngInvTrackId = @SQlngInvTrackId WHERE strPkTkDocID = @SQstrPkTkDocID", cn, trn)
            ' Marks the ticket picked and stamps user, system date, picked date (from the document
            ' date) and note.
            sqlCmd3.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
            sqlCmd3.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
            sqlCmd3.Parameters.AddWithValue("@SQdtePicked", dtpDocDate.Value)
            sqlCmd3.Parameters.AddWithValue("@SQstrPkTkDocID", txtPTNumber.Text)
            sqlCmd3.Parameters.AddWithValue("@SQPTNote", txtPTNote.Text)
            sqlCmd3.Parameters.AddWithValue("@SQlngInvTrackId", invenn.m_lngTrackId)
            sqlCmd3.ExecuteNonQuery()

            ' Serial and bin rows are deleted before being rewritten from the grid, so a repeated
            ' save replaces them rather than adding duplicates.
            sqlCmd3 = New SqlCommand("DELETE FROM tblPickTicketsDTSerial WHERE strPkTkDocID = @SQDocID", cn, trn)
            sqlCmd3.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
            sqlCmd3.ExecuteNonQuery()

            dal.DeletePickTicketsDTBin(txtPTNumber.Text, cn, trn)


            ' The loop starts at row 1, skipping row 0.
            For R As Integer = 1 To flxSales.Rows.Count - 1
                Dim sqlCmdLine As New SqlCommand("UPDATE tblPickTicketsDT SET decQtyPicked = @SQdecQtyPicked WHERE strPkTkDocID = @SQDocID AND intLineNo = @SQLineNo", cn, trn)
                ' The grid's column 6 is saved as the picked quantity, keyed by the line number in
                ' column 0.
                sqlCmdLine.Parameters.AddWithValue("@SQdecQtyPicked", CDec(flxSales.Item(R, 6)))
                sqlCmdLine.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                sqlCmdLine.Parameters.AddWithValue("@SQLineNo", CInt(flxSales.Item(R, 0)))
                sqlCmdLine.ExecuteNonQuery()

                ' Column 15 is the row id that links a grid row to its entries in
                ' listInvBinExtRowId and the BOM lists.
                Dim intRowId As Integer = CInt(flxSales.Item(R, 15))
                ' Where(...).ToList returns a list that may be empty, so rows with no bin
                ' allocation simply skip the loop.
                Dim ListInvBinExtRowId0 As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x As InvBinExt) x.intRowId = intRowId).ToList
                Dim lngPickBinId = CLng(flxSales.Item(R, 18))

                If Not ListInvBinExtRowId0 Is Nothing Then
                    For Each oItem In ListInvBinExtRowId0
                        ' Only positive issue quantities are saved as ticket bin rows.
                        If oItem.decIssueQty > 0 Then
                            Dim ikipop As New Global.Palladium.DAL.InvDocDTBin
                            ikipop.strDocId = txtPTNumber.Text
                            ikipop.intLineNo = flxSales.Item(R, 0)
                            ikipop.lngBinId = oItem.lngBinId
                            ikipop.decQty = oItem.decIssueQty
                            ' With picking allowed and a pick bin set, each source bin is issued
                            ' -issueQty × column 13. Example: issue 4 with column 13 = 2 posts -8
                            ' from that bin.
                            If blnIsPickingAllow And lngPickBinId > 0 Then invenn.AddBinEntries(flxSales.Item(R, 1), flxSales.Item(R, 3), oItem.decIssueQty * -1 * CDec(flxSales.Item(R, 13)), CInt(flxSales.Item(R, 15)), oItem.lngBinId, listInvBinExtRowIdBOM.Where(Function(x As InvBinExt) x.intMainRowId = intRowId).ToList)
                            dal.SavePickTicketsDTBin(ikipop, cn, trn, False)
                        End If
                    Next

                End If


                ' The transfer into the pick bin needs picking allowed, a pick bin above 0 and a
                ' picked quantity above 0. All three are required.
                If blnIsPickingAllow And lngPickBinId > 0 And CDec(flxSales.Item(R, 6)) > 0 Then
                    Dim ikosmp As New Global.Palladium.DAL.InvDocDTBin
                    ikosmp.strDocId = txtPTNumber.Text
                    ikosmp.intLineNo = flxSales.Item(R, 0)
                    ikosmp.lngBinId = lngPickBinId
                    ikosmp.decQty = CDec(flxSales.Item(R, 6))
                    ' The pair mirrors the reversal pair above, using grid row R as the line
                    ' number. The first entry is -picked with BOM rows keyed by intRowId, the
                    ' second is +picked with BOM rows keyed by -intRowId. Example: picked 6 posts
                    ' -6 then +6.
                    invenn.Add(flxSales.Item(R, 1), flxSales.Item(R, 3), CDec(flxSales.Item(R, 6)) * -1, CInt(R), False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, lstBOM.Where(Function(x As InvBOM) x.intMainLineNo = intRowId).ToList)
                    invenn.Add(flxSales.Item(R, 1), flxSales.Item(R, 3), CDec(flxSales.Item(R, 6)), CInt(R), False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, lstBOM.Where(Function(x As InvBOM) x.intMainLineNo = intRowId * -1).ToList)

                    ' Each BOM bin row of this line is pointed at the pick bin before being passed
                    ' along, so component quantities land in the same bin as the main item.
                    Dim lbinext As List(Of InvBinExt) = listInvBinExtRowIdBOM.Where(Function(x As InvBinExt) x.intMainRowId = intRowId).ToList
                    For Each oItem In lbinext
                        With oItem
                            .lngBinId = lngPickBinId
                            .intMainRowId = CInt(flxSales.Item(R, 15))
                        End With
                    Next
                    ' Receives picked × column 13 into the pick bin. Example: picked 6 with column
                    ' 13 = 2 gives +12, balancing source issues that also use the column 13
                    ' multiplier.
                    invenn.AddBinEntries(flxSales.Item(R, 1), flxSales.Item(R, 3), CDec(flxSales.Item(R, 6)) * CDec(flxSales.Item(R, 13)), CInt(flxSales.Item(R, 15)), lngPickBinId, lbinext)
                    dal.SavePickTicketsDTBin(ikosmp, cn, trn, True)
                    ' This flag is what triggers the journal and GL posting after the loop.
                    blnInvEntries = True

                End If
                ' A serial-tracked row (column 9) writes serials only when its UserData holds a
                ' serial list.
                If CBool(flxSales.Item(R, 9)) AndAlso Not CType(flxSales.Rows(R), C1.Win.C1FlexGrid.RowCol).UserData Is Nothing Then
                    Dim sqlCmd As New SqlCommand("INSERT INTO tblPickTicketsDTSerial (strPkTkDocID,intLineNo,strSerialNumber,decQty,strUnit,bitExpiryDate,dteExpiryDate,intSerialLotType,lngBinID) VALUES (@SQDocID,@SQintLineNo,@SQstrSerialNumber,@SQdecQty,@SQstrUnit,@SQbitExpiryDate,@SQdteExpiryDate,@SQintSerialLotType,@SQlngBinID)", cn, trn)

                    Dim sqlCmd2 As New SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrUserName,@SQdteUpdatedDate,@SQintType,@SQstrDocID,@SQintLineNo,@SQdecQty,@SQstrLocation,@SQintStatus,@SQbitExpiryDate,@SQdteExpiryDate,@SQlngBinID)", cn, trn)
                    Dim shipSerialMine As clSerialNumbers = CType(flxSales.Rows(R), RowCol).UserData

                    ' The loop runs from 1 to Count, so the list is read at intp0 - 1.
                    For intp0 = 1 To shipSerialMine.Count
                        ' Both commands are reused for every serial, so their parameters are
                        ' cleared before each one.
                        sqlCmd.Parameters.Clear()
                        sqlCmd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                        sqlCmd.Parameters.AddWithValue("@SQintLineNo", CInt(flxSales.Item(R, 0)))
                        sqlCmd.Parameters.AddWithValue("@SQstrSerialNumber", shipSerialMine(intp0 - 1).SerialNumber)
                        sqlCmd.Parameters.AddWithValue("@SQdecQty", shipSerialMine(intp0 - 1).Quantity)
                        sqlCmd.Parameters.AddWithValue("@SQstrUnit", shipSerialMine(intp0 - 1).Unit)
                        sqlCmd.Parameters.AddWithValue("@SQbitExpiryDate", shipSerialMine(intp0 - 1).ExpiryDateExists)
                        If shipSerialMine(intp0 - 1).ExpiryDateExists Then
                            sqlCmd.Parameters.AddWithValue("@SQdteExpiryDate", CDate(shipSerialMine(intp0 - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                        Else
                            sqlCmd.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                        End If
                        sqlCmd.Parameters.AddWithValue("@SQintSerialLotType", shipSerialMine(intp0 - 1).SerialLotType)
                        sqlCmd.Parameters.AddWithValue("@SQlngBinID", shipSerialMine(intp0 - 1).BinID)
                        sqlCmd.ExecuteNonQuery()

                        ' On the picking path each serial gets two history rows and two ext
                        ' updates. The first pair uses type 9 with status 2 at the serial's own
                        ' bin; the second pair uses type 8 with status 1 at the pick bin.
                        If blnIsPickingAllow And lngPickBinId > 0 Then
                            'Add to New DocumentSerial
                            Dim decQty As Decimal = 0
                            sqlCmd2.Parameters.Clear()
                            sqlCmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(R, 1)))
                            sqlCmd2.Parameters.AddWithValue("@SQstrSerialNumber", shipSerialMine(intp0 - 1).SerialNumber)
                            sqlCmd2.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            sqlCmd2.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                            sqlCmd2.Parameters.AddWithValue("@SQintType", 9) 'Deleted
                            sqlCmd2.Parameters.AddWithValue("@SQstrDocID", txtPTNumber.Text)
                            ' History rows take grid row R as the line number, while
                            ' tblPickTicketsDTSerial above takes column 0.
                            sqlCmd2.Parameters.AddWithValue("@SQintLineNo", R)
                            sqlCmd2.Parameters.AddWithValue("@SQdecQty", shipSerialMine(intp0 - 1).Quantity)
                            ' Lots get -quantity, taken off their source bin row. Serials get 0,
                            ' which becomes the serial's decQty at its source bin. Example: a lot
                            ' of 3 posts -3.
                            If shipSerialMine(intp0 - 1).SerialLotType = 1 Then
                                decQty = shipSerialMine(intp0 - 1).Quantity * -1
                            Else
                                decQty = 0
                            End If

                            sqlCmd2.Parameters.AddWithValue("@SQstrLocation", CStr(flxSales.Item(R, 3)))
                            sqlCmd2.Parameters.AddWithValue("@SQintStatus", 2) 'Picked
                            sqlCmd2.Parameters.AddWithValue("@SQbitExpiryDate", shipSerialMine(intp0 - 1).ExpiryDateExists)
                            If shipSerialMine(intp0 - 1).ExpiryDateExists Then
                                sqlCmd2.Parameters.AddWithValue("@SQdteExpiryDate", CDate(shipSerialMine(intp0 - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                            Else
                                sqlCmd2.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                            End If
                            sqlCmd2.Parameters.AddWithValue("@SQlngBinID", shipSerialMine(intp0 - 1).BinID)
                            sqlCmd2.ExecuteNonQuery()

                            Dim cmnd As New SqlCommand
                            cmnd.Connection = cn
                            cmnd.Transaction = trn
                            If shipSerialMine(intp0 - 1).SerialLotType = 1 Then
                                ' For lots, the negative decQty is added to the existing row for
                                ' the lot's own bin. No row is inserted if none matches.
                                cmnd.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQdecQty, dteUpdatedDate = GETDATE() WHERE strPartNumber = @SQstrPartNumber AND strLotNumber = @SQstrLotNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                cmnd.Parameters.AddWithValue("@SQstrLotNumber", shipSerialMine(intp0 - 1).SerialNumber)
                                cmnd.Parameters.AddWithValue("@SQlngBinId", shipSerialMine(intp0 - 1).BinID)
                            Else
                                ' For a serial, its row is set to status 2 at its own bin with
                                ' this ticket as the document.
                                cmnd.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQstrLocName, decQty = @SQdecQty, intStatus = @SQintStatus, strDocID = @SQstrDocID, dteUpdatedDate = GETDATE(), lngBinId = @SQlngBinId WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber"
                                cmnd.Parameters.AddWithValue("@SQstrSerialNumber", shipSerialMine(intp0 - 1).SerialNumber)
                                cmnd.Parameters.AddWithValue("@SQintStatus", 2) 'Picked
                                cmnd.Parameters.AddWithValue("@SQstrDocID", txtPTNumber.Text)
                                cmnd.Parameters.AddWithValue("@SQlngBinId", shipSerialMine(intp0 - 1).BinID)
                            End If

                            cmnd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(R, 1)))
                            cmnd.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(R, 3)))
                            cmnd.Parameters.AddWithValue("@SQdecQty", decQty)
                            cmnd.ExecuteNonQuery()

                            ' The second history row records the serial as sold into the pick bin.
                            sqlCmd2.Parameters.Clear()
                            sqlCmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(R, 1)))
                            sqlCmd2.Parameters.AddWithValue("@SQstrSerialNumber", shipSerialMine(intp0 - 1).SerialNumber)
                            sqlCmd2.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            sqlCmd2.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                            sqlCmd2.Parameters.AddWithValue("@SQintType", 8) 'Sold
                            sqlCmd2.Parameters.AddWithValue("@SQstrDocID", txtPTNumber.Text)
                            sqlCmd2.Parameters.AddWithValue("@SQintLineNo", R)
                            sqlCmd2.Parameters.AddWithValue("@SQdecQty", shipSerialMine(intp0 - 1).Quantity)
                            ' decQty is switched back to the positive quantity for the pick-bin
                            ' writes below.
                            decQty = shipSerialMine(intp0 - 1).Quantity

                            sqlCmd2.Parameters.AddWithValue("@SQstrLocation", CStr(flxSales.Item(R, 3)))
                            sqlCmd2.Parameters.AddWithValue("@SQintStatus", 1) 'Sold
                            sqlCmd2.Parameters.AddWithValue("@SQbitExpiryDate", shipSerialMine(intp0 - 1).ExpiryDateExists)
                            If shipSerialMine(intp0 - 1).ExpiryDateExists Then
                                sqlCmd2.Parameters.AddWithValue("@SQdteExpiryDate", CDate(shipSerialMine(intp0 - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                            Else
                                sqlCmd2.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                            End If
                            sqlCmd2.Parameters.AddWithValue("@SQlngBinID", CLng(flxSales.Item(R, 18)))
                            sqlCmd2.ExecuteNonQuery()

                            ' cmnd is reused for the pick-bin write, so the earlier parameters are
                            ' cleared first.
                            cmnd.Parameters.Clear()


                            If shipSerialMine(intp0 - 1).SerialLotType = 1 Then
                                ' For lots, the pick-bin row is updated with +quantity if it
                                ' exists, otherwise inserted. Example: a lot of 3 adds 3 to the
                                ' pick-bin row.
                                Dim sqlCmdnew As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId", cn, trn)
                                sqlCmdnew.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(R, 1)))
                                sqlCmdnew.Parameters.AddWithValue("@SQLotNumber", shipSerialMine(intp0 - 1).SerialNumber)
                                sqlCmdnew.Parameters.AddWithValue("@SQLocName", CStr(flxSales.Item(R, 3)))
                                sqlCmdnew.Parameters.AddWithValue("@SQlngBinID", CLng(flxSales.Item(R, 18)))
                                If sqlCmdnew.ExecuteScalar > 0 Then
                                    cmnd.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate, bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId"
                                Else
                                    cmnd.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinID,GetDate())"
                                End If
                                cmnd.Parameters.AddWithValue("@SQLotNumber", shipSerialMine(intp0 - 1).SerialNumber)
                                cmnd.Parameters.AddWithValue("@SQbitExpiryDate", shipSerialMine(intp0 - 1).ExpiryDateExists)
                                If shipSerialMine(intp0 - 1).ExpiryDateExists = True Then
                                    cmnd.Parameters.AddWithValue("@SQdteExpiryDate", CDate(shipSerialMine(intp0 - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    cmnd.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                End If
                            Else
                                ' For serials only an UPDATE is issued. The serial becomes status
                                ' 1 at the grid location and the pick bin, with decQty equal to
                                ' its quantity.
                                cmnd.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty, intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                                cmnd.Parameters.AddWithValue("@SQSerialNumber", shipSerialMine(intp0 - 1).SerialNumber)
                                cmnd.Parameters.AddWithValue("@SQStatus", 1) 'sold
                                cmnd.Parameters.AddWithValue("@SQDocID", txtPTNumber.Text)
                            End If
                            ' These parameters are shared by the lot and serial texts of cmnd.
                            ' Names not used by the chosen text are ignored.
                            cmnd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(R, 1)))
                            cmnd.Parameters.AddWithValue("@SQLocName", CStr(flxSales.Item(R, 3)))
                            cmnd.Parameters.AddWithValue("@SQlngBinId", CLng(flxSales.Item(R, 18)))
                            cmnd.Parameters.AddWithValue("@SQQty", decQty)
                            cmnd.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)

                            cmnd.ExecuteNonQuery()
                        End If

                    Next


                End If
            Next


            ' BOM data is saved after all lines and before the journal commit, within the same
            ' transaction, and receives the adjusting flag.
            SaveBOMs(cn, trn, blnAdjusting)


            ' GL posting happens only when at least one line posted a pick-bin transfer; otherwise
            ' the header's tracking link is cleared.
            If blnInvEntries = True Then
                ' The GL loop below reads each entry's accounts and amounts from invenn after this
                ' commit.
                invenn.uCommitJournal() 'After Bin stuff
                Dim journal2 As Integer = 0
                ' Entries are posted in home currency at a rate of 1.0.
                Dim o2 As New clGLEntry(trn, dtpDocDate.Value, PL_HomeCurrencyCode, 1.0#, False)

                'Setup GL Entry
                o2.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                o2.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                o2.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                ' Links the GL batch to invenn's tracking ID.
                o2.CustVendGenInvID = invenn.InvTrackingID
                o2.EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
                o2.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                o2.Comment = "Pick Ticket Stock Transfer For " & txtPTNumber.Text
                o2.Source = txtPTNumber.Text


                ' Each inventory entry yields revenue, expense and variance lines, plus an asset
                ' line unless stock is non-integrated. journal2 stays 0 throughout.
                For I = 0 To invenn.EntriesCount - 1
                    o2.AddEntry(invenn(I).RevenueAccount, invenn(I).AmountRevenue, invenn(I).AmountRevenueIsCredit,
                    txtPTNumber.Text, journal2, 0, "", False, "", 0, False)

                    o2.AddEntry(invenn(I).ExpenseAccount, invenn(I).AmountExp, invenn(I).AmountExpIsCredit,
                     txtPTNumber.Text, journal2, 0, "", False, "", 0, False)

                    o2.AddEntry(invenn(I).VarianceAccount, invenn(I).AmountVariance, invenn(I).AmountVarianceIsCredit,
                    txtPTNumber.Text, journal2, 0, "", False, "", 0, False)

                    If Not PL_NonIntegratedStock Then
                        o2.AddEntry(invenn(I).AssetAccount, invenn(I).AmountAsset, invenn(I).AmountAssetIsCredit,
                         txtPTNumber.Text, journal2, 0, "", False, "", 0, False)
                    End If

                Next

                ' The GL batch is committed first so that its returned journal number can be
                ' recorded on the inventory tracking, which is filed under the Sale module.
                o2.uCommit()
                invenn.uCommitInvTrans(o2.RETURNTransJournalNumber, PL_InvTrackingModuleTypes.Sale, txtPTNumber.Text, "Pick Ticket Stock Transfer For " & txtPTNumber.Text)

                ' The transferred flag is set only here, on the posting path.
                sqlCmd3 = New SqlCommand("UPDATE tblPickTickets SET bitStockTransferred = 1 WHERE strPkTkDocID = @SQstrPkTkDocID", cn, trn)
                sqlCmd3.Parameters.AddWithValue("@SQstrPkTkDocID", txtPTNumber.Text)
                sqlCmd3.ExecuteNonQuery()
            Else
                sqlCmd3 = New SqlCommand("UPDATE tblPickTickets SET lngInvTrackId = @SQlngInvTrackId WHERE strPkTkDocID = @SQstrPkTkDocID", cn, trn)
                sqlCmd3.Parameters.AddWithValue("@SQstrPkTkDocID", txtPTNumber.Text)
                sqlCmd3.Parameters.AddWithValue("@SQlngInvTrackId", DBNull.Value)
                sqlCmd3.ExecuteNonQuery()
            End If


            ' Documents attached under the temporary key strTempGuid are moved to the ticket
            ' number. dalDoc is built from the connection string rather than from cn and trn.
            Dim dalDoc As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            Dim dc0 As New Global.Palladium.DAL.Document
            dc0.strDocumentNumber = strTempGuid
            Dim ldc As List(Of Global.Palladium.DAL.Document) = dalDoc.Documents_Search(dc0)
            For Each oItem In ldc
                oItem.strDocumentNumber = txtPTNumber.Text
                dalDoc.Documents_Save(oItem)
            Next
            ' From now on, strTempGuid equals the ticket number, so a later save looks for
            ' documents under that number.
            strTempGuid = txtPTNumber.Text

            ' Everything above becomes permanent only here. The serial reload below reads
            ' committed data.
            trn.Commit()

            'Serials
            oSerialNumbersAdjusts = New clSerialNumbersAdjusts
            ' Rebuilds oSerialNumbersAdjusts from the saved serial rows so the next adjusting save
            ' can reverse exactly what was stored. These reads run on cn without a transaction.
            For rItem = 1 To flxSales.Rows.Count - 1
                If CBool(flxSales.Item(rItem, 9)) Then
                    ' Column 10 is copied into SerialLotType for every serial of the line.
                    Dim intSerialQty = CInt(flxSales.Item(rItem, 10))
                    ' Reader positions 0 to 9 come from tblPickTicketsDTSerial.* in table column
                    ' order. Then come 10 dimension flag, 11 dimension, 12 bin code, 13 part
                    ' number and 14 the status digit followed by the serial's current document ID,
                    ' all blank for lots.
                    Dim dtSerial As New SqlClient.SqlCommand("SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, (SELECT strBinCode From tblInvLocBin WHERE lngID=tblPickTicketsDTSerial.lngBinID) As strBinCode, tblPickTicketsDT.strPartNumber, CASE WHEN intSerialLotType = 0 THEN ISNULL((SELECT CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = tblPickTicketsDT.strPartNumber AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber ), '') ELSE '' END FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblPickTicketsDTSerial.strPkTkDocID = @SQDocNumber AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)
                    dtSerial.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
                    ' The reload matches tblPickTicketsDTSerial.intLineNo against the line
                    ' number in column 0, the number the serial rows were saved with.
                    dtSerial.Parameters.AddWithValue("@SQLineNo", CInt(flxSales.Item(rItem, 0)))
                    ' oSerialNumbers is reset to an empty list here and not filled by this loop.
                    oSerialNumbers = New clSerialNumbers
                    Using rdr As SqlClient.SqlDataReader = dtSerial.ExecuteReader
                        Do While rdr.Read
                            Dim oSerialAdjust As New clSerialNumberAdjust
                            oSerialAdjust.SerialNumber = rdr.Item(2)
                            oSerialAdjust.Location = flxSales.Item(rItem, 3)
                            oSerialAdjust.Quantity = rdr.Item(3)
                            oSerialAdjust.Unit = rdr.Item(4)
                            oSerialAdjust.ExpiryDateExists = rdr.Item(6)
                            ' The expiry date is read only when the row's expiry flag is set.
                            If rdr.Item(6) Then oSerialAdjust.ExpiryDate = rdr.Item(7)
                            oSerialAdjust.SerialLotType = intSerialQty
                            oSerialAdjust.DimensionExists = rdr.Item(10)
                            oSerialAdjust.Dimension = rdr.Item(11)
                            oSerialAdjust.Bin = rdr.Item(12)
                            oSerialAdjust.BinID = rdr.Item(9)
                            oSerialAdjust.PartNumber = rdr.Item(13)
                            oSerialAdjust.LineNumber = rdr.Item(1)
                            ' Last-movement info is decoded only for single serials (type 0) with
                            ' a non-blank status string, and only when column 11 is false.
                            If CInt(rdr.Item(8)) = 0 And CStr(rdr.Item(14)).Length > 0 And Not CBool(flxSales.Item(rItem, 11)) Then
                                Dim sLastInfo As String = rdr.Item(14)
                                Dim sLastDoc As String = sLastInfo.Substring(0, 3)
                                ' Example: info "2PT0005" gives status 2, reference "PT0005",
                                ' sLastDoc "2PT" and a LastDoc candidate of "PT".
                                Dim sReference As String = sLastInfo.Substring(1)
                                Dim sStatus As Integer = CInt(sLastDoc.Substring(0, 1))
                                If sLastDoc.Length > 0 Then
                                    Dim sDocNum = sLastDoc.Substring(1, 2)
                                    Dim intCheckingVal = 0 'LastStatus
                                    intCheckingVal = 2
                                    ' A serial still at status 2 (picked) under this same ticket,
                                    ' compared case-insensitively, keeps an empty LastDoc, so the
                                    ' next adjustment reverses it. Any other status or document
                                    ' sets LastDoc, and the reversal skips that serial.
                                    If Not (sStatus = intCheckingVal) Or StrComp(txtPTNumber.Text, sReference, CompareMethod.Text) <> 0 Then
                                        oSerialAdjust.LastDoc = sLastDoc.Substring(1, 2)
                                    End If
                                End If
                                oSerialAdjust.LastStatus = sStatus
                            End If
                            oSerialNumbersAdjusts.Add(oSerialAdjust)
                        Loop
                        rdr.Close()
                    End Using
                End If
            Next


        Catch ex As Exception
            ' The rollback has its own Try, so a failing rollback cannot replace the original
            ' exception shown to the user.
            Try
                If Not trn Is Nothing Then trn.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Leaving here skips the lock-down and refresh, so the form stays editable after a
            ' failed save. The Finally block still runs.
            Exit Sub
        Finally
            Try
                ' Any nonzero state, i.e. anything but Closed, closes the connection on both
                ' success and failure.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a successful commit and serial reload.
        LockDownAfterRecord()
        MainForm.RefreshAllForms()
    End Sub
#End Region
End Class
End Namespace
