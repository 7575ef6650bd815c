Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.BusinessService
Imports C1.Win.C1FlexGrid
Imports Palladium.Common
Imports Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form

#Region " Job Close: Does the Posting"
    ''''''''''''''' Job Close: Does the Posting '''''''''''''''

    Private Function CloseJob() As Boolean
        ' Starts as Nothing so the Catch block can tell whether BeginTransaction was reached
        ' before it tries to roll back. CloseJob returns True only once the commit below has
        ' succeeded; an exception before that point leaves the result at its default of False.
        Dim tran As SqlTransaction = Nothing
        Try
            ' Resolves the linked GL accounts for the document date. Only its StandardCostVariance
            ' and WorkInProgress accounts are used, for the variance line and the WIP line further
            ' down.
            Dim linkedAccounts As New clLinkedAccounts(dtpDocDate.Value)
            ' The shared connection may already be open from earlier work on the form, so it is
            ' opened only when needed; Finally closes it again whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Start Transaction
1:          tran = cn.BeginTransaction
            'Adjust Inventory for Material Usage
            Dim objInvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)
            ' Row 0 is the grid header, so BOM lines run from 1. Columns as used in this method: 1
            ' part number, 2 description, 3 location, 5 job quantity, 6 quantity being closed now,
            ' 8 unit cost, 9 amount, 11 serial or lot tracked, 12 to 15 cost figures, 17 source
            ' row id, 22 by-product flag.
            For i = 1 To flxBOM.Rows.Count - 1
                ' Lines whose closing quantity in column 6 is zero or negative are skipped here
                ' and in every later loop. Such lines get no stock movement, GL line, serial
                ' record, close record or repricing.
                If CDec(flxBOM(i, 6)) > 0 Then
                    ' Adds the adjustment line for part, location and closing quantity, with the
                    ' grid index i as line number and column 9 as the amount; the remaining
                    ' literal arguments are the same for every line of a job close.
                    objInvEntry.Add(flxBOM(i, 1), flxBOM(i, 3), flxBOM(i, 6), i,
                                    True, flxBOM(i, 9), 0, 0, False, 0, 0, False, 0, False, False, False, Nothing, False)

                    ' Bin-level issues for this line are matched on the grid index i. Each
                    ' positive issue quantity becomes a bin entry under the same line number, so
                    ' bin quantities stay attached to the adjustment line they belong to.
                    Dim lstInvBinExt = listInvBinExtRowId.Where(Function(x) x.intRowId = i).ToList
                    If lstInvBinExt IsNot Nothing Then
                        For Each entry As InvBinExt In lstInvBinExt
                            If entry.decIssueQty > 0 Then
                                objInvEntry.AddBinEntries(entry.strPartNumber,
                                                          entry.strLocName,
                                                          entry.decIssueQty,
                                                          i, entry.lngBinId, Nothing)
                            End If
                        Next
                    End If
                End If

            Next
            ' Writes the adjustment journal before the GL is built. The loop below reads each
            ' entry's accounts and amounts back from objInvEntry, and its inventory transactions
            ' are committed only later, once a GL journal number exists.
            objInvEntry.uCommitJournal(False, False)
            'Post to GL Output Journal (One Entry)
            'Check if Job is finished as accounting transactions will be generated
            'based on job being finished or closed
            Dim nInvTracking As Integer = 0
            nInvTracking = 0
            ' A single GL journal in home currency at rate 1 collects every line of this close and
            ' is dated with the document date.
            Dim GLEntry As New clGLEntry(tran, dtpDocDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)
            ' Calling module, bank-reconciliation types, entry type and pay type tag the journal
            ' as an inventory adjustment raised from inventory and services.
            GLEntry.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
            GLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            GLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
            ' Links the GL journal to the inventory tracking record that objInvEntry created.
            GLEntry.CustVendGenInvID = objInvEntry.InvTrackingID
            GLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            GLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            GLEntry.Comment = "Manufacturing - Job Closed"
            ' The job number is the journal source and is also the reference on every line added
            ' below.
            GLEntry.Source = txtJobNumber.Text

            ' Each inventory entry yields up to four GL lines: revenue, expense and variance are
            ' always added, and the asset line is added only when stock is integrated with the
            ' ledger. Amount and side come from the entry itself; the third AddEntry argument is
            ' the credit flag.
            For i = 0 To objInvEntry.EntriesCount - 1
                GLEntry.AddEntry(objInvEntry(i).RevenueAccount, objInvEntry(i).AmountRevenue, objInvEntry(i).AmountRevenueIsCredit, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                GLEntry.AddEntry(objInvEntry(i).ExpenseAccount, objInvEntry(i).AmountExp, objInvEntry(i).AmountExpIsCredit, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                GLEntry.AddEntry(objInvEntry(i).VarianceAccount, objInvEntry(i).AmountVariance, objInvEntry(i).AmountVarianceIsCredit, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                If mSystemVariables.PL_NonIntegratedStock = False Then
                    GLEntry.AddEntry(objInvEntry(i).AssetAccount, objInvEntry(i).AmountAsset, objInvEntry(i).AmountAssetIsCredit, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                End If
            Next
            'Post Job Variances
            If nudVarTotal.Value <> 0 And optClose.Checked Then 'Only post if there are variances
                ' Job variance goes to the standard cost variance account. A positive total is
                ' credited as it stands, and a negative one is debited with its sign flipped, so
                ' -120.00 becomes a 120.00 debit. A part close posts no variance at all.
                If nudVarTotal.Value > 0 Then
                    GLEntry.AddEntry(linkedAccounts.StandardCostVariance, nudVarTotal.Value, True, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                Else
                    GLEntry.AddEntry(linkedAccounts.StandardCostVariance, nudVarTotal.Value * -1, False, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
                End If
            End If
            'Post Manufacture Close to Stock (Debit Stock Items)
            If optClose.Checked Then
                ' A full close credits WIP with the WIP total, while a part close credits it with
                ' the manufactured total in nudManTotal instead.
                GLEntry.AddEntry(linkedAccounts.WorkInProgress, nudWIPTotal.Value, True, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
            Else
                GLEntry.AddEntry(linkedAccounts.WorkInProgress, nudManTotal.Value, True, txtJobNumber.Text, nInvTracking, 0, "", False, "", 0, False, False, "", False)
            End If

            ' GLEntry was created with tran. The journal is committed here so that its number can
            ' be read on the next line.
            GLEntry.uCommit(False, False, False, 0)
            ' lngJournalID is a form field. It is passed to the inventory transactions on the next
            ' line and stored on each tblManJobClose row below, which ties the stock movements,
            ' close records and GL journal together.
            lngJournalID = GLEntry.RETURNTransJournalNumber
            ' The inventory transactions are committed only now because they need the GL journal
            ' number. They are filed under the manufacturing module with the job number and
            ' strReference.
            objInvEntry.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.Manufacturing, txtJobNumber.Text, strReference)
            'Update Serial Numbers as Consumed and introduce new Serial Numbers for Components that are tracking serial numbers
            UpdateSerialNumbersIfRequired(tran)

            'Check Component if Tracking Serial Numbers then insert into tblManJobByProdSerial table
            For i = 1 To flxBOM.Rows.Count - 1
                If CDec(flxBOM(i, 6)) > 0 Then
                    'Update By Product (to counter records if any)
                    If flxBOM(i, 22) Then
                        ' Looks for an existing by-product row for this part on this job; only a
                        ' part not yet recorded gets a new row.
                        Dim cm As New SqlCommand("SELECT COUNT(strJBDocID) FROM tblManJobByProd WHERE strJBDocID = @SQDocID AND strPartNumber = @SQPartNumber", cn, tran)
                        cm.Parameters.AddWithValue("@SQDocID", txtJobNumber.Text)
                        cm.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                        Dim nCount As Integer = CInt(cm.ExecuteScalar)
                        If nCount = 0 Then
                            ' The INSERT copies the job id and dteRevDate from the job's first
                            ' existing by-product row and fills in the part, location, a zero, the
                            ' closing quantity and the description. If the job has no by-product
                            ' rows yet, SELECT TOP 1 finds nothing and no row is inserted.
                            Dim cmJBP As New SqlCommand("INSERT INTO tblManJobByProd " &
                                                        "SELECT TOP 1 strJBDocID, @SQPartNumber, @SQLocation, 0, @SQQty, @SQPartDesc, dteRevDate, NULL FROM tblManJobByProd " &
                                                        "WHERE strJBDocID = @SQDocID", cn, tran)
                            cmJBP.Parameters.AddWithValue("@SQDocID", txtJobNumber.Text)
                            cmJBP.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                            cmJBP.Parameters.AddWithValue("@SQPartDesc", CStr(flxBOM(i, 2)))
                            cmJBP.Parameters.AddWithValue("@SQLocation", CStr(flxBOM(i, 3)))
                            cmJBP.Parameters.AddWithValue("@SQQty", CStr(flxBOM(i, 6)))
                            cmJBP.ExecuteNonQuery()
                        End If
                    End If

                    ' A tracked line must carry its clSerialNumbers collection in the row's
                    ' UserData. A tracked line without one gets no serial, lot or tracking records
                    ' here.
                    If CBool(flxBOM(i, 11)) AndAlso flxBOM.Rows(i).UserData IsNot Nothing Then
                        ' Both commands are built once per line and reused for every serial or lot
                        ' number in it, with their parameters cleared each time. cm records every
                        ' entry against the job in tblManJobByProdSerial.
                        Dim cm As New SqlCommand("INSERT INTO tblManJobByProdSerial (strJBDocID,strPartNumber,strSerialNumber,decQty,strUnit,bitExpiryDate,dteExpiryDate,intSerialLotType,lngBinID) VALUES (@SQDocID,@SQstrPartNumber,@SQstrSerialNumber,@SQdecQty,@SQstrUnit,@SQbitExpiryDate,@SQdteExpiryDate,@SQintSerialLotType,@SQlngBinID)", cn, tran)
                        Dim cmSNT As New SqlCommand("INSERT INTO tblSerialNumberTracking " &
                        "(strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinID) VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrUserName,@SQdteUpdatedDate,@SQintType,@SQstrDocID,@SQintLineNo,@SQdecQty,@SQstrLocation,@SQintStatus,@SQbitExpiryDate,@SQdteExpiryDate,@SQlngBinID)", cn, tran)
                        ' UserData is cast to clSerialNumbers, so any other object stored there
                        ' would throw and roll back the whole close.
                        Dim xSerialNumbers As clSerialNumbers = flxBOM.Rows(i).UserData
                        ' The collection is indexed from 0, hence x - 1 throughout the loop.
                        For x = 1 To xSerialNumbers.Count
                            cm.Parameters.Clear()
                            cm.Parameters.AddWithValue("@SQDocID", txtJobNumber.Text)
                            cm.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBOM(i, 1)))
                            cm.Parameters.AddWithValue("@SQstrSerialNumber", xSerialNumbers(x - 1).SerialNumber)
                            cm.Parameters.AddWithValue("@SQdecQty", xSerialNumbers(x - 1).Quantity)
                            cm.Parameters.AddWithValue("@SQstrUnit", xSerialNumbers(x - 1).Unit)
                            cm.Parameters.AddWithValue("@SQbitExpiryDate", xSerialNumbers(x - 1).ExpiryDateExists)
                            If xSerialNumbers(x - 1).ExpiryDateExists Then
                                ' Formatting the expiry as midnight and converting it back drops
                                ' any time of day, so only the calendar date is stored.
                                cm.Parameters.AddWithValue("@SQdteExpiryDate", CDate(xSerialNumbers(x - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                            Else
                                cm.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                            End If
                            cm.Parameters.AddWithValue("@SQintSerialLotType", xSerialNumbers(x - 1).SerialLotType)
                            cm.Parameters.AddWithValue("@SQlngBinID", xSerialNumbers(x - 1).BinID)
                            cm.ExecuteNonQuery()

                            'Save Lot/Serial Number Tracking Table
                            If xSerialNumbers(x - 1).LastDoc.Length = 0 Then
                                ' Only serial numbers (type 0) are checked for earlier movement;
                                ' lots go straight to the tracking insert.
                                If xSerialNumbers(x - 1).SerialLotType = 0 Then
                                    'Check if Serial item has moved from Serial Location's
                                    Dim cm2 As New SqlCommand("SELECT intStatus, strLocName FROM tblInvSerialExt WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber", cn, tran)
                                    cm2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBOM(i, 1)))
                                    cm2.Parameters.AddWithValue("@SQstrSerialNumber", xSerialNumbers(x - 1).SerialNumber)
                                    ' The reader is closed before any other command runs on cn,
                                    ' because SqlClient allows one open reader per connection
                                    ' unless multiple active result sets are enabled.
                                    Using oClsDataReader As SqlDataReader = cm2.ExecuteReader
                                        If oClsDataReader.HasRows Then
                                            oClsDataReader.Read()
                                            ' StrComp compares the values as text. The close is
                                            ' refused when the serial already shows the in-stock
                                            ' status, or when its stored location differs from the
                                            ' line's location, ignoring case. The exception rolls
                                            ' back the whole transaction.
                                            If StrComp(mEntEnums.PL_SerialNumberStatus.SerialNumberInStock, CInt(oClsDataReader(0))) = 0 Or StrComp(flxBOM(i, 3), oClsDataReader(1), CompareMethod.Text) <> 0 Then
                                                Throw New InvalidUserOperationException("Can't Adjust Serial Items that Contain Subsequent Movement - " & xSerialNumbers(x - 1).SerialNumber)
                                            End If
                                        End If
                                        oClsDataReader.Close()
                                    End Using
                                End If

                                'Insert record into the tblSerialNumberTracking
                                Dim decSNTQty As Decimal = 0

                                ' Each tracked entry adds one history row in
                                ' tblSerialNumberTracking. The row holds the job-close type, job
                                ' number, grid line i, quantity, the line's location, in-stock
                                ' status and bin, stamped with today's date and the current user.
                                cmSNT.Parameters.Clear()
                                cmSNT.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBOM(i, 1)))
                                cmSNT.Parameters.AddWithValue("@SQstrSerialNumber", xSerialNumbers(x - 1).SerialNumber)
                                cmSNT.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                                cmSNT.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                                cmSNT.Parameters.AddWithValue("@SQintType", mEntEnums.PL_SerialNumberTypes.intJobCloseTransaction)
                                cmSNT.Parameters.AddWithValue("@SQstrDocID", txtJobNumber.Text)
                                cmSNT.Parameters.AddWithValue("@SQintLineNo", i)
                                cmSNT.Parameters.AddWithValue("@SQdecQty", xSerialNumbers(x - 1).Quantity)
                                cmSNT.Parameters.AddWithValue("@SQstrLocation", CStr(flxBOM(i, 3)))
                                ' decSNTQty keeps this entry's quantity so that the stock
                                ' extension statement below can reuse it as @SQQty.
                                decSNTQty = xSerialNumbers(x - 1).Quantity
                                cmSNT.Parameters.AddWithValue("@SQintStatus", mEntEnums.PL_SerialNumberStatus.SerialNumberInStock)
                                cmSNT.Parameters.AddWithValue("@SQbitExpiryDate", xSerialNumbers(x - 1).ExpiryDateExists)
                                If xSerialNumbers(x - 1).ExpiryDateExists Then
                                    cmSNT.Parameters.AddWithValue("@SQdteExpiryDate", CDate(xSerialNumbers(x - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    cmSNT.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                End If
                                cmSNT.Parameters.AddWithValue("@SQlngBinID", xSerialNumbers(x - 1).BinID)
                                cmSNT.ExecuteNonQuery()

                                ' cmSerial's SQL text is chosen per entry: an update when a stock
                                ' row exists and an insert when it does not. Its shared parameters
                                ' are added after that choice.
                                Dim cmSerial As New SqlCommand
                                cmSerial.Connection = cn
                                cmSerial.Transaction = tran
                                If xSerialNumbers(x - 1).SerialLotType = 1 Then
                                    'LOT TYPE
                                    Dim cm3 As New SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinID = @SQlngBinID", cn, tran)
                                    cm3.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                                    cm3.Parameters.AddWithValue("@SQLotNumber", xSerialNumbers(x - 1).SerialNumber)
                                    cm3.Parameters.AddWithValue("@SQLocName", CStr(flxBOM(i, 3)))
                                    cm3.Parameters.AddWithValue("@SQlngBinID", CStr(xSerialNumbers(x - 1).BinID))
                                    ' A count above zero means this lot already exists in exactly
                                    ' this location and bin.
                                    Dim nLotCount As Integer = cm3.ExecuteScalar()
                                    If nLotCount > 0 Then
                                        ' An existing lot row has the closing quantity added to it
                                        ' and its expiry replaced, so 40 in stock plus 10 closed
                                        ' gives 50. A new lot row starts at the closing quantity.
                                        cmSerial.CommandText = "UPDATE tblInvLotExt SET " &
                                                            "decQty = decQty + @SQQty, " &
                                                            "dteUpdatedDate = @SQUpdatedDate, " &
                                                            "bitExpiryDate = @SQbitExpiryDate, " &
                                                            "dteExpiryDate = @SQdteExpiryDate " &
                                                          "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinID = @SQlngBinID"
                                    Else
                                        ' This positional INSERT follows tblInvLotExt's column
                                        ' order, ending with the bin and the server time from
                                        ' GetDate().
                                        cmSerial.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinID,GetDate())"
                                    End If
                                    cmSerial.Parameters.AddWithValue("@SQLotNumber", xSerialNumbers(x - 1).SerialNumber)
                                    cmSerial.Parameters.AddWithValue("@SQbitExpiryDate", xSerialNumbers(x - 1).ExpiryDateExists)
                                    If xSerialNumbers(x - 1).ExpiryDateExists Then
                                        cmSerial.Parameters.AddWithValue("@SQdteExpiryDate", CDate(xSerialNumbers(x - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                    Else
                                        cmSerial.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                    End If
                                Else
                                    ' Any type other than 1 is handled as a serial number, which
                                    ' is keyed by part and serial only, whatever its location or
                                    ' bin.
                                    Dim cm3 As New SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, tran)
                                    cm3.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                                    cm3.Parameters.AddWithValue("@SQSerialNumber", xSerialNumbers(x - 1).SerialNumber)
                                    Dim nSerialCount As Integer = cm3.ExecuteScalar()
                                    If nSerialCount > 0 Then
                                        ' Unlike a lot, an existing serial row is overwritten
                                        ' rather than added to. It moves to the line's location
                                        ' and bin, takes the entry's quantity, is marked in stock
                                        ' and points at this job.
                                        cmSerial.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty, intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinID = @SQlngBinID WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                                    Else
                                        ' A new serial row is inserted positionally in
                                        ' tblInvSerialExt's column order. It carries dimension
                                        ' data when the entry has it and an empty dimension
                                        ' otherwise.
                                        cmSerial.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQPartNumber,@SQSerialNumber,@SQLocName,@SQQty,@SQStatus,@SQDocID,@SQUpdatedDate,@SQDimensionExist,@SQDimension,@SQlngBinID,GetDate())"
                                    End If
                                    cmSerial.Parameters.AddWithValue("@SQSerialNumber", xSerialNumbers(x - 1).SerialNumber)
                                    cmSerial.Parameters.AddWithValue("@SQStatus", mEntEnums.PL_SerialNumberStatus.SerialNumberInStock)
                                    cmSerial.Parameters.AddWithValue("@SQDocID", txtJobNumber.Text)
                                    If xSerialNumbers(x - 1).DimensionExists Then
                                        cmSerial.Parameters.AddWithValue("@SQDimensionExist", True)
                                        cmSerial.Parameters.AddWithValue("@SQDimension", xSerialNumbers(x - 1).Dimension)
                                    Else
                                        cmSerial.Parameters.AddWithValue("@SQDimensionExist", False)
                                        cmSerial.Parameters.AddWithValue("@SQDimension", "")
                                    End If
                                End If
                                ' These parameters are common to both branches, so they are added
                                ' once after the SQL text has been chosen.
                                cmSerial.Parameters.AddWithValue("@SQlngBinID", xSerialNumbers(x - 1).BinID)
                                cmSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                                cmSerial.Parameters.AddWithValue("@SQLocName", CStr(flxBOM(i, 3)))
                                cmSerial.Parameters.AddWithValue("@SQQty", decSNTQty)
                                cmSerial.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                                cmSerial.ExecuteNonQuery()
                            End If
                        Next

                        ' Called once per tracked line, after all of its entries are written, with
                        ' the whole collection and the same transaction.
                        Call clInvLotNumber.UpdateNextLotNumber(xSerialNumbers, tran)
                    End If
                End If
            Next

            ' This second pass runs only after every line's lot rows have been written, so the
            ' quantities read here include all of this close's movements.
            For i = 1 To flxBOM.Rows.Count - 1
                If CDec(flxBOM(i, 6)) > 0 Then
                    If CBool(flxBOM(i, 11)) Then
                        If flxBOM.Rows(i).UserData IsNot Nothing Then
                            Dim xSerialNumbers As clSerialNumbers = flxBOM.Rows(i).UserData
                            For x = 1 To xSerialNumbers.Count
                                'Check if Lot's has sub movement
                                If xSerialNumbers(x - 1).SerialLotType = 1 Then
                                    ' Reads the lot's current quantity for the given part, lot,
                                    ' location and bin.
                                    Dim cm3 As New SqlCommand("SELECT decQty FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinID = @SQlngBinID", cn, tran)
                                    cm3.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                                    cm3.Parameters.AddWithValue("@SQLotNumber", xSerialNumbers(x - 1).SerialNumber)
                                    cm3.Parameters.AddWithValue("@SQLocName", CStr(flxBOM(i, 3)))
                                    cm3.Parameters.AddWithValue("@SQStatus", mEntEnums.PL_SerialNumberStatus.SerialNumberInStock)
                                    cm3.Parameters.AddWithValue("@SQlngBinID", xSerialNumbers(x - 1).BinID)
                                    ' The scalar is converted to Integer. A negative result stops
                                    ' the close with an exception, which rolls back everything
                                    ' done so far.
                                    Dim nLotCount As Integer = cm3.ExecuteScalar()
                                    If nLotCount < 0 Then
                                        Throw New InvalidUserOperationException("Can't Change Lot Items that Contain Subsequent Movement - " & xSerialNumbers(x - 1).SerialNumber)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            ' i2 holds the close type written to tblManJobClose, tblManJob and tblManWIP: 1 for a
            ' full close and 2 for a part close.
            Dim i2 As Integer = 1
            If optPartClose.Checked Then
                i2 = 2
            End If

            'Insert into tblManJobClose
            For i = 1 To flxBOM.Rows.Count - 1
                ' Uses the same closing-quantity filter as the earlier loops, so close records
                ' match the adjustment lines that were posted.
                If CDbl(CStr(flxBOM(i, 6))) > 0 Then
                    ' Writes one close record per line. It holds the job, today as system date,
                    ' the document date as journal date, the user, the close type, quantities,
                    ' costs, the GL journal number and the import file name.
                    Dim cm As New SqlCommand("INSERT INTO tblManJobClose (strJBDocID, dteSystemDate, strUserName, intType, strPartNumber, decManQty, decManQtyClosed, decManUnitCost, decManAmount, lngJourID, decLRC, decActualCost, decStandardCost, bitManStandardCost, dteJournalDate, strFileName) VALUES (@SQJBDocID, @SQSystemDate, @SQUserName, @SQType, @SQPartNumber, @SQManQty, @SQManQtyClosed, @SQManUnitCost, @SQManAmount, @SQJourID, @SQLRC, @SQActualCost, @SQStandardCost, @SQManStandardCost, @SQJournalDate, @SQstrFileName)", cn, tran)
                    cm.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
                    cm.Parameters.AddWithValue("@SQSystemDate", Date.Today)
                    cm.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value)
                    cm.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    cm.Parameters.AddWithValue("@SQType", i2)
                    cm.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                    cm.Parameters.AddWithValue("@SQManQty", CDec(flxBOM(i, 5)))
                    cm.Parameters.AddWithValue("@SQManQtyClosed", CDec(flxBOM(i, 6)))
                    cm.Parameters.AddWithValue("@SQManUnitCost", CDec(flxBOM(i, 8)))
                    cm.Parameters.AddWithValue("@SQManAmount", CDec(flxBOM(i, 9)))
                    cm.Parameters.AddWithValue("@SQJourID", lngJournalID)
                    cm.Parameters.AddWithValue("@SQLRC", CDec(flxBOM(i, 12)))
                    cm.Parameters.AddWithValue("@SQActualCost", CDec(flxBOM(i, 13)))
                    cm.Parameters.AddWithValue("@SQStandardCost", CDec(flxBOM(i, 14)))
                    cm.Parameters.AddWithValue("@SQManStandardCost", CBool(flxBOM(i, 15)))
                    ' btnImport.Tag carries the name of an imported file. CStr of Nothing is empty
                    ' in VB, so a missing Tag also stores NULL.
                    If CStr(btnImport.Tag).Length = 0 Then
                        cm.Parameters.AddWithValue("@SQstrFileName", DBNull.Value)
                    Else
                        cm.Parameters.AddWithValue("@SQstrFileName", CStr(btnImport.Tag))
                    End If

                    cm.ExecuteNonQuery()
                    ' Bin details are matched here on the row id held in column 17, not on the
                    ' grid index used in the first loop, and they are saved with grid index i as
                    ' the line number.
                    Dim nIntRow As Integer = CInt(flxBOM(i, 17))
                    Dim lstInvBinExt = listInvBinExtRowId.Where(Function(x) x.intRowId = nIntRow).ToList
                    If lstInvBinExt IsNot Nothing Then
                        For Each tInvBinEntry As InvBinExt In lstInvBinExt
                            If tInvBinEntry.decIssueQty > 0 Then
                                dal.SaveManCloseJobBin(New InvDocDTBin With {.strDocId = txtJobNumber.Text,
                                                                         .intLineNo = i,
                                                                         .lngBinId = tInvBinEntry.lngBinId,
                                                                         .decQty = tInvBinEntry.decIssueQty}, cn, tran)
                            End If
                        Next
                    End If

                    ' Records the unit cost from column 8 as the last manufacturing cost.
                    ' decLastPPUnit is replaced only when that cost is non-zero, so a cost of 0
                    ' leaves decLastPPUnit as it was while decLastManCost becomes 0.
                    Dim cm26 As New SqlCommand("UPDATE tblInv SET decLastPPUnit = CASE WHEN @SQLastPPUnit = 0 THEN decLastPPUnit ELSE @SQLastPPUnit END, decLastManCost = @SQLastPPUnit " &
                                            "WHERE strPartNumber = @SQPartNumber", cn, tran)
                    cm26.Parameters.AddWithValue("@SQPartNumber", CStr(flxBOM(i, 1)))
                    cm26.Parameters.AddWithValue("@SQLastPPUnit", CDec(flxBOM(i, 8)))
                    cm26.ExecuteNonQuery()


                    'Check Pricelist if to be Automatic Effective today
                    Dim clsPL As New clPricelistTracking
                    ' clsPL, created just above for this line alone, gathers the price changes
                    ' that are applied at the end of the line.
                    Dim strPartNumber As String = String.Empty
                    Dim strPricelist As String = String.Empty
                    Dim decPricingFrom As Decimal = 0
                    Dim decPricingTo As Decimal = 0
                    Dim guidPriceBaseId As Guid
                    Dim dtbInvPrice As New DataTable
                    Dim lstPricelistDetailsAll As New List(Of ClPricelistDetails)

                    ' Loads every pricelist price held for this part, together with what is needed
                    ' to reprice it. That covers type, current selling price, category markup (0
                    ' when none), rounding mode, update and increase-only flags, SellFromStock,
                    ' price base id, tax-inclusive flag, tax rate (0 without a tax code) and the
                    ' id of the pricelist it links to.
                    Dim cmInvPrice As New SqlCommand("SELECT tblInvPrice.strPricelist AS Pricelist ,tblPricelists.intPricelistType AS PricelistType ,tblInvPrice.decSelling AS SellingPrice ,ISNULL(( SELECT decMarkup FROM tblPricelistsCat WHERE strPricelist = tblPricelists.strPricelist AND strCategory = tblInv.strCategory AND uidPriceBasedID = tblPricelists.uidPriceBasedID), 0) AS MarkupPer ,tblPricelists.intRoundPrices AS RoundPrices ,tblPricelists.bitUpdateSellingPrice AS IsUpdateSellingPrice ,tblPricelists.bitOnlySellingPriceIncrease AS IsOnlySellingPriceIncrease ,tblInv.decSellFromStock AS SellFromStock ,tblInvPrice.uidPriceBasedID AS PriceBaseId ,tblPriceData.bitPriceIncl AS IsPriceIncl ,ISNULL(tblTaxCodeExt.decRate, 0) AS TaxRate, ISNULL(uidLinkPricelistId, CAST(CAST(0 as binary) AS uniqueidentifier)) AS uidLinkPricelistId FROM tblInvPrice INNER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceData ON tblPricelists.strPricelist = tblPriceData.strPricelist INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber LEFT JOIN tblTaxCodeExt ON tblPriceData.strTaxCode = tblTaxCodeExt.strTaxCode WHERE tblInvPrice.strPartNumber = @SQstrPartNumber", cn, tran)
                    cmInvPrice.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBOM(i, 1)))
                    Using adInvPrice As New SqlDataAdapter(cmInvPrice)
                        adInvPrice.Fill(dtbInvPrice)
                    End Using
                    ' strPartNumber feeds the pricelist master lookups below.
                    strPartNumber = CStr(flxBOM(i, 1))
                    lstPricelistDetailsAll.Clear()

                    ' All rows are first copied into lstPricelistDetailsAll so that the second
                    ' loop can find the linked pricelists of this part while it reprices each row.
                    For m = 0 To dtbInvPrice.Rows.Count - 1
                        Dim rec As ClPricelistDetails = New ClPricelistDetails()
                        rec.Pricelist = CStr(dtbInvPrice.Rows(m).Item("Pricelist"))
                        rec.PricelistType = CInt(dtbInvPrice.Rows(m).Item("PricelistType"))
                        rec.SellingPrice = CDec(dtbInvPrice.Rows(m).Item("SellingPrice"))
                        rec.MarkupPer = CDec(dtbInvPrice.Rows(m).Item("MarkupPer"))
                        rec.RoundPrice = CInt(dtbInvPrice.Rows(m).Item("RoundPrices"))
                        rec.IsUpdateSellingPrice = CBool(dtbInvPrice.Rows(m).Item("IsUpdateSellingPrice"))
                        rec.IsOnlySellingPriceIncrease = CBool(dtbInvPrice.Rows(m).Item("IsOnlySellingPriceIncrease"))
                        rec.SellFromStock = CDec(dtbInvPrice.Rows(m).Item("SellFromStock"))
                        rec.PriceBaseId = CType(dtbInvPrice.Rows(m).Item("PriceBaseId"), Guid)
                        rec.IsPriceIncl = CBool(dtbInvPrice.Rows(m).Item("IsPriceIncl"))
                        rec.TaxRate = CDec(dtbInvPrice.Rows(m).Item("TaxRate"))
                        rec.uidLinkPricelisId = CType(dtbInvPrice.Rows(m).Item("uidLinkPricelistId"), Guid)
                        lstPricelistDetailsAll.Add(rec)
                    Next

                    ' Only pricelists flagged IsUpdateSellingPrice are repriced, starting from
                    ' their current selling price as the 'from' value.
                    For m = 0 To dtbInvPrice.Rows.Count - 1
                        strPricelist = CStr(dtbInvPrice.Rows(m).Item("Pricelist"))
                        guidPriceBaseId = CType(dtbInvPrice.Rows(m).Item("PriceBaseId"), Guid)
                        If CBool(dtbInvPrice.Rows(m).Item("IsUpdateSellingPrice")) = True Then
                            decPricingFrom = CDec(dtbInvPrice.Rows(m).Item("SellingPrice"))
                            ' The starting point for repricing is the unit cost in column 8, the
                            ' same figure stored above as the last manufacturing cost.
                            Dim decActualCost As Decimal = flxBOM(i, 8)
                            Dim blnPriceChg As Boolean = False
                            Dim decPriceTaxRate As Decimal = CDec(dtbInvPrice.Rows(m).Item("TaxRate"))
                            ' The tax rate arrives as a percentage and is turned into a fraction,
                            ' so 15 becomes 0.15.
                            If decPriceTaxRate <> 0 Then
                                decPriceTaxRate = decPriceTaxRate / 100
                            End If

                            Dim nMarkup As Decimal = 0
                            nMarkup = 0
                            Dim strPriceLevel As String = String.Empty
                            ' Type 1 takes the category markup. Type 2 takes it from the pricelist
                            ' master: the master's own markup and level when its intType is 2 or 4
                            ' with level type 'Fixed %', and the per-item markup for this part
                            ' otherwise. Any other type leaves the markup at 0, so no new price is
                            ' computed.
                            Select Case (CInt(dtbInvPrice.Rows(m).Item("PricelistType")))
                                Case 1
                                    nMarkup = CDec(dtbInvPrice.Rows(m).Item("MarkupPer")) / 100
                                Case 2
                                    Dim cmInvPriceMaster As New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType" &
                                                                           " ,(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType" &
                                                                           " THEN decMarkupPrice ELSE (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId" &
                                                                           " AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice" &
                                                                           " ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel" &
                                                                           " ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId" &
                                                                           " AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel" &
                                                                           " FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, tran)
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                    ' 'Fixed %' and the types 2 and 4 are passed as parameters;
                                    ' the query uses them to choose between the master's own
                                    ' markup and the per-item one.
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlType2", 2)
                                    cmInvPriceMaster.Parameters.AddWithValue("@SqlType4", 4)
                                    Dim tableInvPriceMaster As DataTable = New DataTable()
                                    Using adInvPriceMaster As SqlDataAdapter = New SqlDataAdapter(cmInvPriceMaster)
                                        adInvPriceMaster.Fill(tableInvPriceMaster)
                                    End Using
                                    cmInvPriceMaster.Dispose()
                                    If tableInvPriceMaster.Rows.Count > 0 Then
                                        ' Both the markup and the level must be present. Otherwise
                                        ' the markup stays 0 and this pricelist is not repriced.
                                        If IsDBNull(tableInvPriceMaster.Rows(0)("decMarkupPrice")) = False AndAlso IsDBNull(tableInvPriceMaster.Rows(0)("strPriceLevel")) = False Then
                                            nMarkup = CDec(tableInvPriceMaster.Rows(0)("decMarkupPrice")) / 100
                                            strPriceLevel = CStr(tableInvPriceMaster.Rows(0)("strPriceLevel"))
                                        End If
                                    End If
                            End Select

                            ' A zero markup skips this pricelist and also any pricelists linked to
                            ' it.
                            If nMarkup <> 0 Then
                                ' An empty level or 'Increase' adds the markup to the cost, and
                                ' any other level subtracts it. With unit cost 40, SellFromStock 1
                                ' and 25%, an increase gives 50.00 and a decrease gives 30.00.
                                If String.IsNullOrWhiteSpace(strPriceLevel) OrElse strPriceLevel = "Increase" Then
                                    decPricingTo = (1 + nMarkup) * (decActualCost * CDec(dtbInvPrice.Rows(m).Item("SellFromStock")))
                                Else
                                    decPricingTo = (1 - nMarkup) * (decActualCost * CDec(dtbInvPrice.Rows(m).Item("SellFromStock")))
                                End If

                                ' Tax-inclusive pricelists have tax added on top, so 50.00 at 15%
                                ' becomes 57.50.
                                If CBool(dtbInvPrice.Rows(m).Item("IsPriceIncl")) = True Then
                                    decPricingTo = (decPricingTo * (1 + decPriceTaxRate))
                                End If

                                ' Rounding modes: 0 gives whole units, 1 the nearest 0.05, 2 two
                                ' decimals, 3 four decimals and 4 the nearest 0.50; any other
                                ' value leaves the price unrounded. Math.Round on Decimal rounds
                                ' halves to even, so 57.50 in mode 0 gives 58, and 12.25 in mode 4
                                ' gives 12.00 because 24.5 halves rounds to 24.
                                Select Case (CInt(dtbInvPrice.Rows(m).Item("RoundPrices")))
                                    Case 0
                                        decPricingTo = Math.Round(decPricingTo, 0)
                                    Case 4
                                        decPricingTo = Math.Round(decPricingTo, 2)
                                        decPricingTo = Math.Round(decPricingTo / 0.5D, 0) * 0.5
                                    Case 1
                                        decPricingTo = Math.Round(decPricingTo, 2)
                                        decPricingTo = Math.Round(decPricingTo / 0.05D, 0) * 0.05
                                    Case 2
                                        decPricingTo = Math.Round(decPricingTo, 2)
                                    Case 3
                                        decPricingTo = Math.Round(decPricingTo, 4)
                                End Select

                                ' And binds tighter than Or. A change is recorded when the new
                                ' price is higher, or when it is lower and the pricelist is not
                                ' increase-only; an equal price records nothing. For example, a
                                ' move from 60.00 to 57.50 is kept only if decreases are allowed.
                                If decPricingTo < decPricingFrom And CBool(dtbInvPrice.Rows(m).Item("IsOnlySellingPriceIncrease")) = False Or decPricingTo > decPricingFrom Then
                                    Dim clsPLTrack As New clPLTrack
                                    clsPLTrack.Pricelist = strPricelist
                                    clsPLTrack.PriceFrom = decPricingFrom
                                    clsPLTrack.PriceTo = decPricingTo
                                    clsPLTrack.PriceGuid = guidPriceBaseId
                                    clsPL.Add(clsPLTrack)
                                    ' blnPriceChg tells the linked pricelists below to build on
                                    ' the new price rather than the old one.
                                    blnPriceChg = True
                                End If

                                Dim xDecMarkupPer As Decimal = 0

                                ' Pricelists of type 0, 1 or 2 can have other pricelists linked to
                                ' them, and those are repriced from this one's price.
                                If CInt(dtbInvPrice.Rows(m).Item("PricelistType")) = 0 Or CInt(dtbInvPrice.Rows(m).Item("PricelistType")) = 1 Or CInt(dtbInvPrice.Rows(m).Item("PricelistType")) = 2 Then
                                    Dim lstPricelistDetails As New List(Of ClPricelistDetails)
                                    Dim lstPL As New List(Of Guid)
                                    lstPL.Add(guidPriceBaseId)
                                    If lstPL.Count > 0 Then
                                        ' Walks the link chain level by level. Starting from this
                                        ' price base id, it gathers every pricelist of this part
                                        ' that links to the current set, then moves on to their
                                        ' ids, until no further links are found. Only pricelists
                                        ' loaded for this part in lstPricelistDetailsAll take
                                        ' part.
                                        While lstPricelistDetailsAll.Any(Function(x) lstPL.Contains(x.uidLinkPricelisId))
                                            Dim lstLinked As List(Of ClPricelistDetails) = lstPricelistDetailsAll.Where(Function(x) lstPL.Contains(x.uidLinkPricelisId)).ToList
                                            lstPL.Clear()
                                            For n = 0 To lstLinked.Count - 1
                                                lstPricelistDetails.Add(lstLinked(n))
                                                lstPL.Add(lstLinked(n).PriceBaseId)
                                            Next
                                        End While
                                    End If


                                    Dim decMarkupPerCustomer As Decimal = 0
                                    Dim decMarkupPerCustomerNonStocked As Decimal = 0
                                    If lstPricelistDetails.Count > 0 Then
                                        For m2 = 0 To lstPricelistDetails.Count - 1
                                            ' Each linked pricelist starts from the parent's new
                                            ' price when it changed, and from the parent's current
                                            ' price when it did not.
                                            Dim decTmpPricingFrom As Decimal = IIf(blnPriceChg, decPricingTo, decPricingFrom)

                                            If lstPricelistDetails(m2).IsUpdateSellingPrice = True Then
                                                ' decActualCost is reused as the base for the linked
                                                ' markup, so from here on it holds a price rather
                                                ' than the column 8 cost.
                                                decActualCost = decTmpPricingFrom
                                                ' decMarkupPerCustomerNonStocked holds the linked
                                                ' pricelist's current selling price, which is the
                                                ' 'from' value compared against below.
                                                decMarkupPerCustomerNonStocked = lstPricelistDetails(m2).SellingPrice
                                                ' strPricelist and guidPriceBaseId are switched to
                                                ' the linked pricelist so that the master lookup and
                                                ' the recorded change both refer to it.
                                                strPricelist = lstPricelistDetails(m2).Pricelist
                                                guidPriceBaseId = lstPricelistDetails(m2).PriceBaseId
                                                Dim decPriceTaxRateCustomer As Decimal = lstPricelistDetails(m2).TaxRate
                                                If decPriceTaxRateCustomer <> 0 Then
                                                    decPriceTaxRateCustomer = decPriceTaxRateCustomer / 100
                                                End If
                                                xDecMarkupPer = 0
                                                strPriceLevel = String.Empty
                                                ' Linked pricelists take their markup by type. Type
                                                ' 3 uses the category markup from the master's
                                                ' category links for this part's category, and type
                                                ' 4 uses the per-item markup as for type 2. Both use
                                                ' the master's own values when intType is 2 or 4
                                                ' with level type 'Fixed %'; other types get no
                                                ' markup and no change.
                                                Select Case (lstPricelistDetails(m2).PricelistType)
                                                    Case 3
                                                        Dim cmInvPriceMaster As New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType" &
                                                                           " ,( CASE WHEN( intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType" &
                                                                           " THEN decMarkupPrice ELSE ( SELECT tblPricelistsLinkCategory.decMarkupPrice FROM tblPricelistsLinkCategory" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId" &
                                                                           " INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory" &
                                                                           " AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist" &
                                                                           " ) END ) AS decMarkupPrice" &
                                                                           " ,( CASE WHEN ( intType = @SqlType2 OR intType = @SqlType4 ) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel" &
                                                                           " ELSE ( SELECT tblPricelistsLinkCategory.strPriceLevel FROM tblPricelistsLinkCategory" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsLinkCategory.intPricelistMasterId" &
                                                                           " INNER JOIN tblInv on tblPricelistsLinkCategory.strCategory = tblInv.strCategory" &
                                                                           " AND tblInv.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist" &
                                                                           " ) END ) AS strPriceLevel" &
                                                                           " FROM tblPricelistsItemsMaster WHERE uidPriceBasedID = @SqlPriceBaseId AND strPricelist = @SqlPricelist", cn, tran)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlType2", 2)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlType4", 4)
                                                        Dim tableInvPriceMaster As DataTable = New DataTable()
                                                        Using adInvPriceMaster As SqlDataAdapter = New SqlDataAdapter(cmInvPriceMaster)
                                                            adInvPriceMaster.Fill(tableInvPriceMaster)
                                                        End Using
                                                        cmInvPriceMaster.Dispose()
                                                        If tableInvPriceMaster.Rows.Count > 0 Then
                                                            If IsDBNull(tableInvPriceMaster.Rows(0)("decMarkupPrice")) = False AndAlso IsDBNull(tableInvPriceMaster.Rows(0)("strPriceLevel")) = False Then
                                                                xDecMarkupPer = CDec(tableInvPriceMaster.Rows(0)("decMarkupPrice")) / 100
                                                                strPriceLevel = CStr(tableInvPriceMaster.Rows(0)("strPriceLevel"))
                                                            End If
                                                        End If
                                                    Case 4
                                                        Dim cmInvPriceMaster As New SqlCommand("SELECT intPricelistMasterId ,uidPriceBasedID ,strPricelist ,intType ,strPriceLevelType" &
                                                                           " ,(CASE WHEN(intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType" &
                                                                           " THEN decMarkupPrice ELSE (SELECT tblPricelistsItems.decMarkupPrice FROM tblPricelistsItems" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId" &
                                                                           " AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS decMarkupPrice" &
                                                                           " ,(CASE WHEN (intType = @SqlType2 OR intType = @SqlType4) AND strPriceLevelType = @SqlPriceLevelType THEN strPriceLevel" &
                                                                           " ELSE (SELECT tblPricelistsItems.strPriceLevel FROM tblPricelistsItems" &
                                                                           " INNER JOIN tblPricelistsItemsMaster ON tblPricelistsItemsMaster.intPricelistMasterId = tblPricelistsItems.intPricelistMasterId" &
                                                                           " AND tblPricelistsItems.strPartNumber = @SqlPartNumber AND tblPricelistsItemsMaster.uidPriceBasedID = @SqlPriceBaseId AND tblPricelistsItemsMaster.strPricelist = @SqlPricelist) END) AS strPriceLevel" &
                                                                           " FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlPriceBaseId AND strPricelist=@SqlPricelist", cn, tran)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceBaseId", guidPriceBaseId)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPricelist", strPricelist)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPartNumber", strPartNumber)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlPriceLevelType", "Fixed %")
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlType2", 2)
                                                        cmInvPriceMaster.Parameters.AddWithValue("@SqlType4", 4)
                                                        Dim tableInvPriceMaster As DataTable = New DataTable()
                                                        Using adInvPriceMaster As SqlDataAdapter = New SqlDataAdapter(cmInvPriceMaster)
                                                            adInvPriceMaster.Fill(tableInvPriceMaster)
                                                        End Using
                                                        cmInvPriceMaster.Dispose()
                                                        If tableInvPriceMaster.Rows.Count > 0 Then
                                                            If IsDBNull(tableInvPriceMaster.Rows(0)("decMarkupPrice")) = False AndAlso IsDBNull(tableInvPriceMaster.Rows(0)("strPriceLevel")) = False Then
                                                                xDecMarkupPer = CDec(tableInvPriceMaster.Rows(0)("decMarkupPrice")) / 100
                                                                strPriceLevel = CStr(tableInvPriceMaster.Rows(0)("strPriceLevel"))
                                                            End If
                                                        End If
                                                End Select
                                                ' The linked price is built the same way as the
                                                ' parent's: the markup is applied to the parent
                                                ' price times SellFromStock, tax is added for
                                                ' tax-inclusive lists, and the result is rounded by
                                                ' the linked list's own mode. For example, parent
                                                ' 58.00 with a 10% increase, no tax and mode 2 gives
                                                ' 63.80.
                                                If xDecMarkupPer <> 0 Then
                                                    If String.IsNullOrWhiteSpace(strPriceLevel) OrElse strPriceLevel = "Increase" Then
                                                        decMarkupPerCustomer = (1 + xDecMarkupPer) * (decActualCost * CDec(lstPricelistDetails(m2).SellFromStock))
                                                    Else
                                                        decMarkupPerCustomer = (1 - xDecMarkupPer) * (decActualCost * CDec(lstPricelistDetails(m2).SellFromStock))
                                                    End If

                                                    If lstPricelistDetails(m2).IsPriceIncl = True Then
                                                        decMarkupPerCustomer = (decMarkupPerCustomer * (1 + decPriceTaxRateCustomer))
                                                    End If

                                                    Select Case (lstPricelistDetails(m2).RoundPrice)
                                                        Case 0
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer, 0)
                                                        Case 4
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer, 2)
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer / 0.5D, 0) * 0.5
                                                        Case 1
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer, 2)
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer / 0.05D, 0) * 0.05
                                                        Case 2
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer, 2)
                                                        Case 3
                                                            decMarkupPerCustomer = Math.Round(decMarkupPerCustomer, 4)
                                                    End Select

                                                    'Only create an entry if pricing is different
                                                    If decMarkupPerCustomer < decMarkupPerCustomerNonStocked And lstPricelistDetails(m2).IsOnlySellingPriceIncrease = False Or decMarkupPerCustomer > decMarkupPerCustomerNonStocked Then
                                                        ' Uses the same rule as for the parent: higher
                                                        ' prices are always recorded, and lower ones only
                                                        ' when the linked list is not increase-only.
                                                        Dim clsPLTrack As New clPLTrack
                                                        clsPLTrack.Pricelist = strPricelist
                                                        clsPLTrack.PriceFrom = decMarkupPerCustomerNonStocked
                                                        clsPLTrack.PriceTo = decMarkupPerCustomer
                                                        clsPLTrack.PriceGuid = guidPriceBaseId
                                                        clsPL.Add(clsPLTrack)
                                                    End If
                                                    decTmpPricingFrom = decMarkupPerCustomer
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Applies each recorded change to the part's tblInvPrice row for that
                    ' pricelist and price base. It then logs the change through clsPL.Save as an
                    ' automatic change with its from and to prices.
                    For Each lvi As clPLTrack In clsPL
                        Dim cmPL As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQdecSelling WHERE strPricelist = @SQstrPricelist AND uidPriceBasedID=@SqlPriceBaseId AND strPartNumber = @SQstrPartNumber", cn, tran)
                        cmPL.Parameters.AddWithValue("@SQstrPricelist", lvi.Pricelist)
                        cmPL.Parameters.AddWithValue("@SqlPriceBaseId", lvi.PriceGuid)
                        cmPL.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxBOM(i, 1)))
                        cmPL.Parameters.AddWithValue("@SQdecSelling", lvi.PriceTo)
                        cmPL.ExecuteNonQuery()
                        clsPL.Save(tran, CStr(flxBOM(i, 1)), "Automatic",
                                   lvi.Pricelist, lvi.PriceFrom, lvi.PriceTo, lvi.PriceGuid,
                                   False, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing)
                    Next
                End If
            Next

            ' Marks the job, and with the next command its WIP rows, with close type i2, so a part
            ' close leaves them at 2 and a full close at 1.
            Dim cm39 As New SqlCommand("UPDATE tblManJob SET intType = @SQType WHERE strJBDocID = @SQJBDocID", cn, tran)
            cm39.Parameters.AddWithValue("@SQJBDocID", CStr(txtJobNumber.Text))
            cm39.Parameters.AddWithValue("@SQType", i2)
            cm39.ExecuteNonQuery()

            Dim cm40 As New SqlCommand("UPDATE tblManWIP SET intType = @SQType WHERE strJBDocID = @SQJBDocID", cn, tran)
            cm40.Parameters.AddWithValue("@SQJBDocID", CStr(txtJobNumber.Text))
            cm40.Parameters.AddWithValue("@SQType", i2)
            cm40.ExecuteNonQuery()

            'Automatically allocate manufactured items
            If optClose.Checked = True Then
                Dim clsInvManulfactured As New clInvManufactured
                clsInvManulfactured.SyncManufactured(tran, False, PL_AllocationSource.mptoJobs, txtJobNumber.Text, Nothing)
            End If

            ' Attachments saved under the temporary GUID while the job was open are re-keyed to
            ' the job number. objDal is built from the connection string, and these calls receive
            ' neither cn nor tran.
            Dim objDal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim d As New Document()
            d.strDocumentNumber = strTempGuid

            Dim lstDocument As List(Of Document) = objDal.Documents_Search(d)
            For Each d2 As Document In lstDocument
                d2.strDocumentNumber = CStr(txtJobNumber.Text)
                objDal.Documents_Save(d2)
            Next

            ' strTempGuid now holds the job number and no longer the temporary id.
            strTempGuid = txtJobNumber.Text

            'Commit Transaction
            tran.Commit()
            ' The result is set only after a successful commit. If a later step throws, the
            ' Rollback call on the already committed transaction fails inside the inner Try, the
            ' error is shown, and the True result stands.
            CloseJob = True

            'Update Form so that it is no longer editable
            LockDownAfterRecord()

            ' Other open forms are refreshed so they show the job's new state.
            mSystemVariables.MainForm.RefreshAllForms()

            ' When blnAutoProjects is set, the project step is started by simulating a click on
            ' btnProject.
            If blnAutoProjects Then
                btnProject.PerformClick()
            End If

        Catch ex As Exception
            ' Rollback errors are swallowed so that the original exception is the one reported.
            Try
                If Not tran Is Nothing Then
                    tran.Rollback()
                End If
            Catch

            End Try
            ' The error is shown here and not rethrown, so callers see only the Boolean result.
            ErrorDialog.Show(ex, Me, False)
            Exit Function
        Finally
            Try
                ' The connection is closed on every path, success or failure; errors while closing
                ' are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Function

#End Region

End Class
End Namespace
