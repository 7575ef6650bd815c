' Reverses a closed manufacturing job inside one SQL transaction so that stock, ledger and serial
' or lot records return to their pre-close state. ReverseDocument first loads the job's by-product
' serial or lot rows and its WIP component serial or lot rows. It then posts a negative inventory
' adjustment for the closed finished parts and a positive one for the WIP components, and builds a
' GL journal from that adjustment. Next it marks the job and WIP documents as reversed, rewrites
' each serial or lot balance, bulk-writes tracking history, and rechecks lot balances before
' committing. Any exception rolls the whole transaction back and is shown to the user.
#Region "Imports"
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Logger
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

#Region "Reverse Document"
    ''' <summary>
    ''' Reverses the job whose number is in txtDocNumber, posting the journal and inventory
    ''' movements on dteReversalDate. Nothing is written permanently unless every step, including
    ''' the final lot-balance checks, succeeds. On success the form is refreshed and cleared; on
    ''' failure the error is shown and the form keeps its contents.
    ''' </summary>
    Private Sub ReverseDocument(ByVal dteReversalDate As Date)

        Dim _Trans As SqlTransaction = Nothing
        Dim iEventId As Integer = Nothing

        Try

            ' The connection may already be open when this runs; the Finally block closes it in
            ' either case.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Called before BeginTransaction and not passed _Trans.
            iEventId = Log4Events(LOGENT.MANUAL_EVENTS, LOGEVT.MANUAL_REVERSING_DOCUMENT, txtDocNumber.Text)

            ' Every later command is given _Trans, because SqlClient rejects a command on a
            ' connection with a pending local transaction unless the command carries that
            ' transaction.
            _Trans = cn.BeginTransaction

            Dim serialsAdjusts As New clSerialNumbersAdjusts

            ' Reads the job's by-product serial and lot rows. Dimension data is taken from
            ' tblInvSerialExt only for serial rows (intSerialLotType 0); lot rows get 0 and an
            ' empty string. The loop below reads by column position: positions 0 to 8 come from
            ' tblManJobByProdSerial.*, 9 and 10 are the two CASE columns, and 11 is the location.
            ' Adding or reordering columns in that table would shift every ordinal.
            Dim oConsCmd As New SqlCommand("SELECT tblManJobByProdSerial.*" &
                                           ", CASE WHEN tblManJobByProdSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" &
                                           ", CASE WHEN tblManJobByProdSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" &
                                           ", tblManJobByProd.strLocation " &
                                           "FROM tblManJobByProd " &
                                           "INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID " &
                                           "LEFT JOIN tblInvSerialExt ON tblManJobByProdSerial.strPartNumber = tblInvSerialExt.strPartNumber AND tblManJobByProdSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                           "WHERE tblManJobByProdSerial.strJBDocID = @SQDocNumber " &
                                           "ORDER BY lngID", cn, _Trans)
            oConsCmd.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)

            Using dr As SqlDataReader = oConsCmd.ExecuteReader
                While dr.Read
                    Dim nSerial As New clSerialNumberAdjust
                    nSerial.PartNumber = dr(1)
                    nSerial.SerialNumber = dr(2)
                    nSerial.Location = dr(11)
                    nSerial.Quantity = dr(3)
                    nSerial.Unit = dr(4)
                    ' Column 6 flags an expiry date; CDate on column 7 runs only when that flag is
                    ' True.
                    nSerial.ExpiryDateExists = dr(6)
                    If dr(6) Then nSerial.ExpiryDate = CDate(dr(7))
                    nSerial.SerialLotType = dr(8)
                    nSerial.DimensionExists = dr(9)
                    nSerial.Dimension = dr(10)
                    serialsAdjusts.Add(nSerial)
                End While
                dr.Close()
            End Using

            Dim serialWIPAdjusts As New clSerialNumbersAdjusts

            ' Reads serial and lot rows of every WIP component line that belongs to this job,
            ' found through tblManWIP.strJBDocID. Positions 0 to 9 come from
            ' tblManWIPCompInvSerial.*, 10 and 11 are the dimension CASE columns, 12 is the part
            ' number and 13 is the location, both from tblManWIPCompInv.
            Dim oConsCmd1 As New SqlCommand("SELECT tblManWIPCompInvSerial.*" &
                                            ", CASE WHEN tblManWIPCompInvSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END" &
                                            ", CASE WHEN tblManWIPCompInvSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END" &
                                            ", tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation " &
                                            "FROM tblManWIP " &
                                            "INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " &
                                            "INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID AND tblManWIPCompInv.intLineNo = tblManWIPCompInvSerial.intLineNo " &
                                            "LEFT JOIN tblInvSerialExt ON tblManWIPCompInv.strPartNumber = tblInvSerialExt.strPartNumber AND tblManWIPCompInvSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                            "WHERE tblManWIP.strJBDocID = @SQDocNumber " &
                                            "ORDER BY tblManWIPCompInvSerial.lngID", cn, _Trans)
            oConsCmd1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)

            Using dr1 As SqlDataReader = oConsCmd1.ExecuteReader
                While dr1.Read
                    Dim nSerial As New clSerialNumberAdjust
                    ' Only component rows get a line number here; it is later written to the
                    ' tracking row's intLineNo.
                    nSerial.LineNumber = CStr(dr1(2))
                    nSerial.PartNumber = dr1(12)
                    nSerial.SerialNumber = dr1(3)
                    nSerial.Location = dr1(13)
                    nSerial.Quantity = dr1(4)
                    nSerial.Unit = dr1(5)
                    nSerial.ExpiryDateExists = dr1(7)
                    If dr1(7) Then nSerial.ExpiryDate = CDate(dr1(8))
                    nSerial.SerialLotType = dr1(9)
                    nSerial.DimensionExists = dr1(10)
                    nSerial.Dimension = dr1(11)
                    serialWIPAdjusts.Add(nSerial)
                End While
                dr1.Close()
            End Using

            Dim cmdIns As New SqlClient.SqlDataAdapter
            Dim dst As New DataSet
            Dim lngTransJourID As Long = 0

            Dim oInvAdj As New clInvAdj
            Dim oAdjust As New clInvEntry(_Trans, clInvEntry.InvEntryType.Adjustments, dteReversalDate, clInvEntry.eTIMSStockType.Adjustment)

            Dim intCount As Long = 0

            ' Closed finished quantities and amounts for the job. The inner join matches on
            ' document and part, so only closed parts that also have a tblManJobByProd row are
            ' returned, and their location comes from that row.
            Dim oCmd As New SqlCommand("SELECT tblManJobClose.strPartNumber, tblManJobByProd.strLocation" & _
                                                 ", tblManJobClose.decManQtyClosed, tblManJobClose.decManAmount " & _
                                                 "FROM tblManJobClose INNER JOIN tblManJobByProd " & _
                                                 "ON tblManJobClose.strJBDocID = tblManJobByProd.strJBDocID AND tblManJobClose.strPartNumber = tblManJobByProd.strPartNumber " & _
                                                 "WHERE tblManJobClose.strJBDocID = @SQDocID", cn, _Trans)

            oCmd.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)

            Using dr As SqlDataReader = oCmd.ExecuteReader()
                While dr.Read
                    intCount += 1
                    Dim oItem As New clInvAdjItem
                    oItem.PartNumber = dr(0)
                    oItem.Location = dr(1)
                    ' Closed output is taken back out of stock. For example, decManQtyClosed 10
                    ' and decManAmount 250 become Qty -10 and LineValue -250.
                    oItem.Qty = CDec(dr(2) * -1D)
                    ' These lines are numbered 1, 2, 3 and so on in read order.
                    oItem.LineNo = intCount
                    oItem.LineValue = CDec(dr(3) * -1D)
                    oInvAdj.Add(oItem)
                End While
                dr.Close()
            End Using

            ' Posted component lines of the job's WIP documents. Unlike the closed parts, their
            ' quantity and amount are added as read, which returns the consumed components to
            ' stock. For example, decPostQty 4 and decPostAmount 60 stay +4 and +60, and intLineNo
            ' is used as the line number.
            Dim oCmdSIS As New SqlCommand("SELECT tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation" & _
                                         ", tblManWIPCompInv.decPostQty, tblManWIPCompInv.intLineNo" & _
                                         ", tblManWIPCompInv.decPostAmount FROM tblManWIP " &
                                         "INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " &
                                         "WHERE tblManWIP.strJBDocID = @SQDocID", cn, _Trans)

            oCmdSIS.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)

            Using dr As SqlDataReader = oCmdSIS.ExecuteReader()
                While dr.Read
                    Dim oItem As New clInvAdjItem
                    oItem.PartNumber = dr(0)
                    oItem.Location = dr(1)
                    oItem.Qty = dr(2)
                    oItem.LineNo = CLng(dr(3))
                    oItem.LineValue = dr(4)
                    oInvAdj.Add(oItem)
                End While
                dr.Close()
            End Using

            ' Both sets of items, the negated closed parts and the positive components, go into
            ' one adjustment entry dated dteReversalDate.
            For Each oAdjItem As clInvAdjItem In oInvAdj
                oAdjust.Add(oAdjItem.PartNumber, oAdjItem.Location, oAdjItem.Qty, oAdjItem.LineNo, True, oAdjItem.LineValue, 0D, 0D, oAdjItem.DiscountTax, 0D, 0D, False, 0D, False, False, False, Nothing, False)
            Next
            ' Runs before the GL entry is built; the loop below reads each entry's accounts and
            ' amounts from oAdjust.
            oAdjust.uCommitJournal(False, False)

            ' The ledger journal uses the same reversal date and the home currency, and shares
            ' _Trans so it rolls back with everything else.
            Dim oGLEntry As New clGLEntry(_Trans, dteReversalDate, PL_HomeCurrencyCode, 1, False)
            With oGLEntry
                .CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                .BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                .CustVendGenInvID = "0"
                .EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                .Comment = "Reversing Manufacturing Closed Job"
                .Source = txtDocNumber.Text

                Dim intCount1 As Integer = 0

                ' Each adjustment entry produces up to four journal lines: revenue, expense,
                ' variance and, for integrated stock, asset. lngTransJourID is never reassigned in
                ' this method, so every line description reads "Reversing J0", and intCount1 stays
                ' 0 for every line.
                For i As Integer = 0 To oAdjust.EntriesCount - 1

                    'Adj + 
                    .AddEntry(oAdjust.Item(i).RevenueAccount, oAdjust.Item(i).AmountRevenue, _
                    oAdjust.Item(i).AmountRevenueIsCredit, "Reversing J" & lngTransJourID, intCount1, 0D, "", False, "", 0D, False, False, "", False)

                    'COGS -- Expense
                    .AddEntry(oAdjust.Item(i).ExpenseAccount, oAdjust.Item(i).AmountExp, _
                    oAdjust.Item(i).AmountExpIsCredit, "Reversing J" & lngTransJourID, intCount1, 0D, "", False, "", 0D, False, False, "", False)

                    'Variance Acc
                    .AddEntry(oAdjust.Item(i).VarianceAccount, oAdjust.Item(i).AmountVariance, _
                    oAdjust.Item(i).AmountVarianceIsCredit, "Reversing J" & lngTransJourID, intCount1, 0D, "", False, "", 0D, False, False, "", False)

                    ' When stock is not integrated with the ledger, no asset-account line is
                    ' posted.
                    If PL_NonIntegratedStock = False Then
                        'Asset Acc
                        .AddEntry(oAdjust.Item(i).AssetAccount, oAdjust.Item(i).AmountAsset, _
                        oAdjust.Item(i).AmountAssetIsCredit, "Reversing J" & lngTransJourID, intCount1, 0D, "", False, "", 0D, False, False, "", False)
                    End If

                Next

                .uCommit(False, False, False, 0D)

                ' The journal number exists only after uCommit. It is needed by the inventory
                ' transaction commit and by the tblManJobReversed row below, so those steps must
                ' follow this line.
                lngJournalID = .RETURNTransJournalNumber

            End With

            ' Links the inventory movements to the GL journal just committed, with the job number
            ' as document and txtReference as reference.
            oAdjust.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.ModuleInventory, txtDocNumber.Text, txtReference.Text)

            ' Sets the job, and next every WIP document that points at it, to CloseJobReversed.
            Dim oUpdCmd As New SqlCommand("UPDATE tblManJob SET intType = @SQType WHERE strJBDocID = @SQJBDocID", cn, _Trans)
            oUpdCmd.Parameters.AddWithValue("@SQJBDocID", Me.txtDocNumber.Text)
            oUpdCmd.Parameters.AddWithValue("@SQType", PL_JobCloseType.CloseJobReversed)
            oUpdCmd.ExecuteNonQuery()

            Dim oUpdCmd1 As New SqlCommand("UPDATE tblManWIP SET intType = @SQType WHERE strJBDocID = @SQJBDocID", cn, _Trans)
            oUpdCmd1.Parameters.AddWithValue("@SQJBDocID", Me.txtDocNumber.Text)
            oUpdCmd1.Parameters.AddWithValue("@SQType", PL_JobCloseType.CloseJobReversed)
            oUpdCmd1.ExecuteNonQuery()

            ' Audit row for the reversal: dteSystemDate is today's date, dteJournalDate is the
            ' chosen reversal date, and lngJourID is the journal committed above.
            Dim oInsert As New SqlCommand("INSERT INTO tblManJobReversed (strJBDocID, dteSystemDate, dteJournalDate, strUserName, lngJourID) VALUES (@SQJBDocID, @SQSystemDate, @SQJournalDate, @SQUserName, @SQJourID)", cn, _Trans)
            oInsert.Parameters.AddWithValue("@SQJBDocID", Me.txtDocNumber.Text)
            oInsert.Parameters.AddWithValue("@SQSystemDate", Date.Today)
            oInsert.Parameters.AddWithValue("@SQJournalDate", dteReversalDate)
            oInsert.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            oInsert.Parameters.AddWithValue("@SQJourID", lngJournalID)
            oInsert.ExecuteNonQuery()

            ' Staging table for tblSerialNumberTracking. Rows are filled through ItemArray, which
            ' assigns by position, so the column order here must match the myItems indices used in
            ' both loops below: 0 part, 1 serial, 2 user, 3 date, 4 type, 5 document, 6 line, 7
            ' quantity, 8 location, 9 status, 10 expiry flag, 11 expiry date, 12 bin.
            Dim dataTabSerialTrack As New DataTable
            dataTabSerialTrack.Columns.Add("strPartNumber", GetType(String))
            dataTabSerialTrack.Columns.Add("strSerialNumber", GetType(String))
            dataTabSerialTrack.Columns.Add("strUserName", GetType(String))
            dataTabSerialTrack.Columns.Add("dteUpdatedDate", GetType(Date))
            dataTabSerialTrack.Columns.Add("intType", GetType(Integer))
            dataTabSerialTrack.Columns.Add("strDocID", GetType(String))
            dataTabSerialTrack.Columns.Add("intLineNo", GetType(Integer))
            dataTabSerialTrack.Columns.Add("decQty", GetType(Decimal))
            dataTabSerialTrack.Columns.Add("strLocation", GetType(String))
            dataTabSerialTrack.Columns.Add("intStatus", GetType(Integer))
            dataTabSerialTrack.Columns.Add("bitExpiryDate", GetType(Boolean))
            dataTabSerialTrack.Columns.Add("dteExpiryDate", GetType(Date))
            dataTabSerialTrack.Columns.Add("lngBinId", GetType(Long))

            For Each oSerial As clSerialNumberAdjust In serialsAdjusts

                ' NewStatus is used only in the movement check below; the status actually written
                ' comes from myItems(9).
                Dim NewStatus As Integer = PL_SerialNumberStatus.ProductionReceiptOrIssue

                ' First : Check the Sub Movement for this Item (User can't reverse it)
                If oSerial.SerialLotType = 0 Then

                    ' For serial items, reads the stored status and location of this part, serial
                    ' and bin. If no row exists, the check is skipped.
                    Dim oCmdSerial As New SqlCommand("SELECT intStatus, strLocName FROM tblInvSerialExt " & _
                                                    "WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber AND lngBinId = @SQlngBinId", cn, _Trans)
                    oCmdSerial.Parameters.AddWithValue("@SQstrPartNumber", oSerial.PartNumber)
                    oCmdSerial.Parameters.AddWithValue("@SQstrSerialNumber", oSerial.SerialNumber)
                    oCmdSerial.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                    Using drSerial As SqlDataReader = oCmdSerial.ExecuteReader
                        'If there is no history or exception is not on the same Date, Location
                        If drSerial.HasRows Then
                            drSerial.Read()
                            ' StrComp compares the two status numbers as text, so it matches only
                            ' when they are the same number. A serial whose stored status already
                            ' equals ProductionReceiptOrIssue, or whose stored location differs
                            ' from the by-product location (case-insensitive), is treated as moved
                            ' after the close, and the whole reversal is cancelled.
                            If StrComp(NewStatus, CInt(drSerial(0))) = 0 _
                            Or StrComp(oSerial.Location, drSerial(1), CompareMethod.Text) <> 0 Then
                                Throw New InvalidUserOperationException("Reversal Cancelled: Can't Reverse Serial Items that Contain Subsequent Movement - " & oSerial.SerialNumber)
                            End If
                        End If
                        drSerial.Close()
                    End Using

                End If

                ' 3 : Update the Serial Number with the Original Location Status
                Dim NewQty As Decimal = 0
                Dim NewStatusInv As Integer = 0

                ' Thirteen slots, indices 0 to 12, one for each column of dataTabSerialTrack.
                Dim myItems(12) As Object

                myItems(5) = txtDocNumber.Text
                myItems(6) = oSerial.LineNumber
                myItems(2) = PL_oCurrentUser.UserName
                myItems(3) = Date.Today
                ' Marks the tracking row as a finished by-product movement; the component loop
                ' uses SNT_JOB_BY_PROD_COMPONENTS instead.
                myItems(4) = PL_SerialNumberTypes.SNT_JOB_BY_PROD_FINISHED
                myItems(0) = oSerial.PartNumber
                myItems(8) = oSerial.Location
                myItems(9) = NorreLio.Palladium.Common.Settings.PL_SerialNumberStatus.ProductionReceiptOrIssue

                ' For a lot, NewQty is a delta that reduces the balance: quantity 5 gives -5. For
                ' a serial, it is the absolute quantity the serial will hold: 0.
                If oSerial.SerialLotType = 1 Then
                    NewQty = oSerial.Quantity * -1
                Else
                    NewQty = 0
                End If
                ' The status written to tblInvSerialExt is the same one recorded in the tracking
                ' row.
                NewStatusInv = myItems(9)
                ' The tracking row records the original positive quantity, not NewQty.
                myItems(7) = oSerial.Quantity
                myItems(1) = oSerial.SerialNumber
                myItems(10) = oSerial.ExpiryDateExists
                If oSerial.ExpiryDateExists Then
                    ' Formatting with a fixed "00:00:00" time drops any time of day. The string is
                    ' converted when the row is assigned to the Date column.
                    myItems(11) = oSerial.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")
                Else
                    myItems(11) = DBNull.Value
                End If
                myItems(12) = oSerial.BinID

                Dim myNewRow As DataRow = dataTabSerialTrack.NewRow()
                myNewRow.ItemArray = myItems
                dataTabSerialTrack.Rows.Add(myNewRow)

                Dim cmdSerial As New SqlCommand
                cmdSerial.Connection = cn
                cmdSerial.Transaction = _Trans
                ' This section if Lot
                If oSerial.SerialLotType = 1 Then
                    ' A lot balance is keyed by part, lot, location and bin. An existing row is
                    ' adjusted by adding NewQty. A missing row is inserted with NewQty as its
                    ' whole balance, which is negative on the by-product path.
                    Dim cmdSerialCheck As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt " & _
                    "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                    cmdSerialCheck.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()

                    If intRowsCount > 0 Then
                        cmdSerial.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate" & _
                        ", bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate " & _
                        "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    Else
                        ' Positional VALUES depend on tblInvLotExt's column order. The last column
                        ' is filled with the server's current time.
                        cmdSerial.CommandText = "INSERT INTO tblInvLotExt VALUES" & _
                        " (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinID,GetDate())"
                    End If

                    cmdSerial.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerial.Parameters.AddWithValue("@SQbitExpiryDate", oSerial.ExpiryDateExists)
                    If oSerial.ExpiryDateExists Then
                        ' CDate of the formatted string stores the expiry date at midnight of the
                        ' same day.
                        cmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerial.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                    Else
                        cmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                    End If
                Else ' This section if Serial
                    ' Serial rows are matched on part and serial only, not bin. Unlike lots, the
                    ' UPDATE overwrites decQty, location, status, document and bin with absolute
                    ' values.
                    Dim cmdSerialCheck As New SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt " & _
                    "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQSerialNumber", oSerial.SerialNumber)
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()

                    If intRowsCount > 0 Then
                        cmdSerial.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty" & _
                        ", intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE " & _
                        "strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                    Else
                        cmdSerial.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQPartNumber,@SQSerialNumber,@SQLocName,@SQQty" & _
                        ",@SQStatus,@SQDocID,@SQUpdatedDate,@SQDimensionExist,@SQDimension,@SQlngBinID,GetDate())"
                    End If
                    cmdSerial.Parameters.AddWithValue("@SQSerialNumber", oSerial.SerialNumber)
                    cmdSerial.Parameters.AddWithValue("@SQStatus", NewStatusInv)
                    cmdSerial.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    If oSerial.DimensionExists Then
                        cmdSerial.Parameters.AddWithValue("@SQDimensionExist", True)
                        cmdSerial.Parameters.AddWithValue("@SQDimension", oSerial.Dimension)
                    Else
                        cmdSerial.Parameters.AddWithValue("@SQDimensionExist", False)
                        cmdSerial.Parameters.AddWithValue("@SQDimension", "")
                    End If
                End If

                ' These parameters are added after the branch because both the lot and the serial
                ' statements reference them.
                cmdSerial.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                cmdSerial.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                cmdSerial.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                cmdSerial.Parameters.AddWithValue("@SQQty", NewQty)
                cmdSerial.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                cmdSerial.ExecuteNonQuery()

            Next

            ' Same steps as the by-product loop, but for consumed components: the status is
            ' InvTransferred, the tracking type is component, and quantities are added back rather
            ' than removed.
            For Each oSerial As clSerialNumberAdjust In serialWIPAdjusts

                Dim NewStatus As Integer = PL_SerialNumberStatus.InvTransferred

                ' First : Check the Sub Movement for this Item (User can't reverse it)
                If oSerial.SerialLotType = 0 Then

                    ' This check matches on part and serial only, without the bin filter used for
                    ' by-products, and cancels the reversal with a different message.
                    Dim oCmdSerial As New SqlCommand("SELECT intStatus, strLocName FROM tblInvSerialExt " &
                                                    "WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, _Trans)
                    oCmdSerial.Parameters.AddWithValue("@SQstrPartNumber", oSerial.PartNumber)
                    oCmdSerial.Parameters.AddWithValue("@SQstrSerialNumber", oSerial.SerialNumber)
                    Using drSerial As SqlDataReader = oCmdSerial.ExecuteReader
                        'If there is no history or exception is not on the same Date, Location
                        If drSerial.HasRows Then
                            drSerial.Read()
                            If StrComp(NewStatus, CInt(drSerial(0))) = 0 _
                            Or StrComp(oSerial.Location, drSerial(1), CompareMethod.Text) <> 0 Then
                                Throw New InvalidUserOperationException("Can't Adjust Serial Items that Contain Subsequent Movement - " & oSerial.SerialNumber)
                            End If
                        End If
                        drSerial.Close()
                    End Using

                End If

                ' 3 : Update the Serial Number with the Original Location Status
                Dim NewQty As Decimal = 0
                Dim NewStatusInv As Integer = 0

                Dim myItems(12) As Object

                myItems(5) = txtDocNumber.Text
                myItems(6) = oSerial.LineNumber
                myItems(2) = PL_oCurrentUser.UserName
                myItems(3) = Date.Today
                myItems(4) = PL_SerialNumberTypes.SNT_JOB_BY_PROD_COMPONENTS
                myItems(0) = oSerial.PartNumber
                myItems(8) = oSerial.Location
                myItems(9) = NorreLio.Palladium.Common.Settings.PL_SerialNumberStatus.InvTransferred

                ' Returns components to stock. A lot of quantity 5 adds +5 to its balance; a
                ' serial is set to quantity 1.
                If oSerial.SerialLotType = 1 Then
                    NewQty = oSerial.Quantity
                Else
                    NewQty = 1
                End If
                NewStatusInv = myItems(9)
                myItems(7) = oSerial.Quantity
                myItems(1) = oSerial.SerialNumber
                myItems(10) = oSerial.ExpiryDateExists
                If oSerial.ExpiryDateExists Then
                    myItems(11) = oSerial.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")
                Else
                    myItems(11) = DBNull.Value
                End If
                myItems(12) = oSerial.BinID

                Dim myNewRow As DataRow = dataTabSerialTrack.NewRow()
                myNewRow.ItemArray = myItems
                dataTabSerialTrack.Rows.Add(myNewRow)

                Dim cmdSerial As New SqlCommand
                cmdSerial.Connection = cn
                cmdSerial.Transaction = _Trans
                ' This section if Lot
                If oSerial.SerialLotType = 1 Then
                    ' Same update-or-insert choice as the by-product lot path. Here NewQty is
                    ' positive, so an inserted row starts with the returned quantity.
                    Dim cmdSerialCheck As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt " & _
                    "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                    cmdSerialCheck.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()

                    If intRowsCount > 0 Then
                        cmdSerial.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate" & _
                        ", bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate " & _
                        "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                    Else
                        cmdSerial.CommandText = "INSERT INTO tblInvLotExt VALUES" & _
                        " (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinID,GetDate())"
                    End If

                    cmdSerial.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerial.Parameters.AddWithValue("@SQbitExpiryDate", oSerial.ExpiryDateExists)
                    If oSerial.ExpiryDateExists Then
                        cmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerial.ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                    Else
                        cmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                    End If
                Else ' This section if Serial
                    Dim cmdSerialCheck As New SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt " & _
                    "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQSerialNumber", oSerial.SerialNumber)
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()

                    If intRowsCount > 0 Then
                        cmdSerial.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty" & _
                        ", intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE " & _
                        "strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                    Else
                        cmdSerial.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQPartNumber,@SQSerialNumber,@SQLocName,@SQQty" & _
                        ",@SQStatus,@SQDocID,@SQUpdatedDate,@SQDimensionExist,@SQDimension,@SQlngBinID,GetDate())"
                    End If
                    cmdSerial.Parameters.AddWithValue("@SQSerialNumber", oSerial.SerialNumber)
                    cmdSerial.Parameters.AddWithValue("@SQStatus", NewStatusInv)
                    cmdSerial.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    If oSerial.DimensionExists Then
                        cmdSerial.Parameters.AddWithValue("@SQDimensionExist", True)
                        cmdSerial.Parameters.AddWithValue("@SQDimension", oSerial.Dimension)
                    Else
                        cmdSerial.Parameters.AddWithValue("@SQDimensionExist", False)
                        cmdSerial.Parameters.AddWithValue("@SQDimension", "")
                    End If
                End If

                ' Parameter names are written in different cases here, "@SQlngBinID" and
                ' "@SQlngBinId"; the statements above refer to both spellings.
                cmdSerial.Parameters.AddWithValue("@SQlngBinID", oSerial.BinID)
                cmdSerial.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                cmdSerial.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                cmdSerial.Parameters.AddWithValue("@SQQty", NewQty)
                cmdSerial.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                cmdSerial.ExecuteNonQuery()

            Next

            ' Writes all tracking rows in one bulk operation inside _Trans, so the rows disappear
            ' if the transaction rolls back. FireTriggers makes insert triggers on
            ' tblSerialNumberTracking run. The timeout is 900 seconds.
            Using bcp As New SqlClient.SqlBulkCopy(cn, SqlClient.SqlBulkCopyOptions.Default Or SqlClient.SqlBulkCopyOptions.FireTriggers, _Trans)
                bcp.DestinationTableName = "tblSerialNumberTracking"
                ' Mappings are by name, so each staging column name must exist in the destination
                ' table.
                bcp.ColumnMappings.Add("strPartNumber", "strPartNumber")
                bcp.ColumnMappings.Add("strSerialNumber", "strSerialNumber")
                bcp.ColumnMappings.Add("strUserName", "strUserName")
                bcp.ColumnMappings.Add("dteUpdatedDate", "dteUpdatedDate")
                bcp.ColumnMappings.Add("intType", "intType")
                bcp.ColumnMappings.Add("strDocID", "strDocID")
                bcp.ColumnMappings.Add("intLineNo", "intLineNo")
                bcp.ColumnMappings.Add("decQty", "decQty")
                bcp.ColumnMappings.Add("strLocation", "strLocation")
                bcp.ColumnMappings.Add("intStatus", "intStatus")
                bcp.ColumnMappings.Add("bitExpiryDate", "bitExpiryDate")
                bcp.ColumnMappings.Add("dteExpiryDate", "dteExpiryDate")
                bcp.ColumnMappings.Add("lngBinId", "lngBinId")
                bcp.BulkCopyTimeout = 900
                bcp.WriteToServer(dataTabSerialTrack)
            End Using

            ' Lot balances are checked only after every update. This way, several rows for the
            ' same lot are netted before the test. For example, a lot holding 4 with by-product
            ' rows of 3 and 2 ends at -1 and cancels the reversal.
            For Each oSerial As clSerialNumberAdjust In serialsAdjusts
                If oSerial.SerialLotType = 1 Then
                    Dim cmdSerialCheck As New SqlCommand("SELECT decQty FROM tblInvLotExt " & _
                   "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                    cmdSerialCheck.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                    ' ExecuteScalar returns Nothing when no lot row matches. Assigned to an
                    ' Integer, that gives 0, which passes. decQty is converted to Integer before
                    ' the comparison.
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()
                    If intRowsCount < 0 Then
                        Throw New InvalidUserOperationException("Reversal Cancelled: Can't Reverse Lot Items that Contain Subsequent Movement - " & oSerial.SerialNumber)
                    End If
                End If
            Next

            ' Same balance check for the component lots, which were added back above.
            For Each oSerial As clSerialNumberAdjust In serialWIPAdjusts
                If oSerial.SerialLotType = 1 Then
                    Dim cmdSerialCheck As New SqlCommand("SELECT decQty FROM tblInvLotExt " & _
                   "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId", cn, _Trans)
                    cmdSerialCheck.Parameters.AddWithValue("@SQPartNumber", oSerial.PartNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLotNumber", oSerial.SerialNumber)
                    cmdSerialCheck.Parameters.AddWithValue("@SQLocName", oSerial.Location)
                    cmdSerialCheck.Parameters.AddWithValue("@SQlngBinId", oSerial.BinID)
                    Dim intRowsCount As Integer = cmdSerialCheck.ExecuteScalar()
                    If intRowsCount < 0 Then
                        Throw New InvalidUserOperationException("Reversal Cancelled: Can't Reverse Lot Items that Contain Subsequent Movement - " & oSerial.SerialNumber)
                    End If
                End If
            Next

            ' Commits only after the ledger, inventory, serial, lot and tracking writes and every
            ' check have succeeded.
            _Trans.Commit()

            ' Other forms are refreshed only after the commit, so they read the reversed data.
            MainForm.RefreshAllForms()

            ClearForm(True)

        Catch ex As Exception
            ' Rollback can itself throw, for example on a broken connection. It is wrapped so the
            ' original exception is the one reported.
            Try
                If _Trans IsNot Nothing Then _Trans.Rollback()
            Catch
            End Try

            ' Runs after the rollback; the form is not cleared, so the user still sees the job
            ' that failed to reverse.
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                ' Closes the connection on both success and failure, even if it was already open
                ' when the method started.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
#End Region

End Class
End Namespace
