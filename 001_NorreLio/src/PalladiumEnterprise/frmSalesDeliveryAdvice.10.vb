' Reverses a posted sales delivery advice within a single SQL transaction on the form's shared
' connection `cn`. It marks the document cleared with a chosen reason code, then handles serial
' and lot numbers. Next it trims the grid to the stock quantities still outstanding and prices
' each remaining line. From those prices it builds an inventory adjustment that returns the stock
' and a GL journal that clears the delivery-advice balance. The GL journal is committed before the
' inventory tracking so the tracking can carry the journal number. Any failure rolls everything
' back and shows the error.
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.frmDataGridViewHelper
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits Form
#Region "RemoveDocument"
    ''' <summary>
    ''' Reads the grid rows, their serial `UserData`, and the form-level `lstBOM`,
    ''' `listInvBinExtRowId` and `listInvBinExtRowIdBOM` lists. On success it clears the form and
    ''' refreshes other open forms. On error it leaves the database unchanged.
    ''' </summary>
    Private Sub RemoveDocument()
        ' Starts as Nothing so the Catch block can tell whether a transaction was ever begun
        ' before it tries to roll back.
        Dim sqlTran As SqlClient.SqlTransaction = Nothing
        ' Set only when a serial or lot number is already on a sales invoice; the Catch block then
        ' skips `ClearForm`, so the user keeps the entered data.
        Dim IsRollBack As Boolean = False
        ' Called before the Try, so an exception raised here is not handled by this method's
        ' rollback or error dialog.
        PrepareBinForAdjust()
        Try
            Dim strLineCode As String = ""
            Dim lstInvRevItem As New List(Of clInvRevItem)
            Dim frmReasonCode As New frmSalesOrderReasonCodePicker
            ' Cancelling the picker leaves before any connection or transaction is opened; the
            ' Finally block still runs, and the forms are not refreshed.
            If frmReasonCode.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Takes the text of the first selected reason as the code stored on the document
                ' header.
                strLineCode = frmReasonCode.lvwSOReason.SelectedItems(0).Text
            Else
                Exit Sub
            End If
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            sqlTran = cn.BeginTransaction
            Dim isMulticurrency As Boolean = False
            ' Multicurrency applies only when the feature is on and the customer currency differs
            ' from the home currency; `CompareMethod.Text` makes the check case-insensitive.
            If PL_MulticurrencyEnabled And (StrComp(Me.strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0) Then isMulticurrency = True
            Dim SqlCommand2 As SqlClient.SqlCommand
            
            ' Flags the whole document as cleared and stamps today's date, the current user and
            ' the reason code, inside the same transaction as every later step.
            SqlCommand2 = New SqlClient.SqlCommand("UPDATE tblOrderDocDA SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1 , strSOReasonCode = @SQstrSOReasonCode WHERE strOrdDADocID = @SQDocNumber", cn, sqlTran)
            SqlCommand2.Parameters.AddWithValue("@SQDate", Date.Today)
            SqlCommand2.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            SqlCommand2.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            ' An empty reason code is stored as SQL NULL rather than an empty string.
            If strLineCode <> "" Then
                SqlCommand2.Parameters.AddWithValue("@SQstrSOReasonCode", strLineCode)
            Else
                SqlCommand2.Parameters.AddWithValue("@SQstrSOReasonCode", DBNull.Value)
            End If
            SqlCommand2.ExecuteNonQuery()

            ' One insert command is reused for every serial; its parameters are cleared at the
            ' start of each pass so values from the previous serial do not linger.
            Dim SqlCommand4 As New SqlClient.SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) VALUES (@SQstrPartNumber, @SQstrSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, @SQdecQty, @SQstrLocation, @SQintStatus, @SQbitExpiryDate, @SQdteExpiryDate,@SQlngBinId)", cn, sqlTran)

            ' Data rows start at index 1, so row 0 of the grid is skipped; rows without serial
            ' `UserData` write nothing here.
            For intCount = 1 To Me.flxSales.Rows.Count - 1
                Dim ClSerial As clSerialNumbers
                ClSerial = Me.flxSales.Rows(intCount).UserData
                If Not (ClSerial Is Nothing) Then
                    For intCount3 As Integer = 1 To ClSerial.Count
                        ' A serial whose `LastDoc` is still empty has not been used by a later
                        ' document and can be returned; any other value aborts the whole removal.
                        If ClSerial.Item(intCount3 - 1).LastDoc.Length = 0 Then

                            Dim SerialRetQty As Decimal = 0
                            SqlCommand4.Parameters.Clear()

                            SqlCommand4.Parameters.AddWithValue("@SQstrDocID", Me.txtDocNumber.Text)
                            ' The grid row index is written as the line number of the tracking
                            ' record.
                            SqlCommand4.Parameters.AddWithValue("@SQintLineNo", intCount)
                            SqlCommand4.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            SqlCommand4.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                            SqlCommand4.Parameters.AddWithValue("@SQintType", Settings.mEntEnums.PL_SerialNumberTypes.IssuedOnSDA)
                            SqlCommand4.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxSales.Item(intCount, 1)))
                            SqlCommand4.Parameters.AddWithValue("@SQstrLocation", CStr(Me.flxSales.Item(intCount, 3)))
                            SqlCommand4.Parameters.AddWithValue("@SQintStatus", NorreLio.Palladium.Common.Settings.mEntEnums.PL_SerialNumberStatus.Issued)
                            SqlCommand4.Parameters.AddWithValue("@SQdecQty", ClSerial.Item(intCount3 - 1).Quantity)
                            SerialRetQty = ClSerial.Item(intCount3 - 1).Quantity
                            SqlCommand4.Parameters.AddWithValue("@SQstrSerialNumber", ClSerial.Item(intCount3 - 1).SerialNumber)
                            SqlCommand4.Parameters.AddWithValue("@SQbitExpiryDate", ClSerial.Item(intCount3 - 1).ExpiryDateExists)
                            If ClSerial.Item(intCount3 - 1).ExpiryDateExists = True Then
                                ' Formatting and re-parsing the expiry drops its time of day, so
                                ' the stored value is midnight of that date.
                                SqlCommand4.Parameters.AddWithValue("@SQdteExpiryDate", CDate(ClSerial.Item(intCount3 - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                            Else
                                SqlCommand4.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                            End If
                            SqlCommand4.Parameters.AddWithValue("@SQlngBinId", ClSerial.Item(intCount3 - 1).BinID)
                            SqlCommand4.ExecuteNonQuery()

                            ' A fresh command per serial, because the SQL text and parameter set
                            ' differ between lot and serial numbers.
                            Dim SqlCommand5 As New SqlClient.SqlCommand
                            SqlCommand5.Connection = cn
                            SqlCommand5.Transaction = sqlTran

                            ' Lot numbers add the quantity back onto the existing lot balance for
                            ' that part, location and bin. Serial numbers instead overwrite the
                            ' serial row's location, quantity, status, document and bin.
                            If ClSerial.Item(intCount3 - 1).SerialLotType = Settings.mEntEnums.PL_SerialNumberTracking.LotNumber Then
                                SqlCommand5.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId = @SQlngBinId"
                                SqlCommand5.Parameters.AddWithValue("@SQLotNumber", ClSerial.Item(intCount3 - 1).SerialNumber)
                            Else
                                SqlCommand5.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty, intStatus = @SqStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                                SqlCommand5.Parameters.AddWithValue("@SQSerialNumber", ClSerial.Item(intCount3 - 1).SerialNumber)
                                SqlCommand5.Parameters.AddWithValue("@SQStatus", NorreLio.Palladium.Common.Settings.mEntEnums.PL_SerialNumberStatus.Issued)
                                SqlCommand5.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                            End If
                            SqlCommand5.Parameters.AddWithValue("@SQPartNumber", CStr(Me.flxSales.Item(intCount, 1)))
                            SqlCommand5.Parameters.AddWithValue("@SQLocName", CStr(Me.flxSales.Item(intCount, 3)))
                            SqlCommand5.Parameters.AddWithValue("@SQQty", SerialRetQty)
                            SqlCommand5.Parameters.AddWithValue("@SQUpdatedDate", Date.Today)
                            SqlCommand5.Parameters.AddWithValue("@SQlngBinId", ClSerial.Item(intCount3 - 1).BinID)
                            SqlCommand5.ExecuteNonQuery()

                        Else
                            IsRollBack = True
                            ' Throwing here lands in the Catch block, which rolls back the header
                            ' update and any serial rows already written for earlier lines.
                            Throw New Settings.InvalidUserOperationException("Line #" & intCount & " contain Serial / Lot Numbers which have been Assigned on a Sales Invoice.")
                        End If

                    Next intCount3

                End If
            Next
            Me.blnPosted = False
            ' Walks backwards so that removing a row does not shift the indexes of rows still to
            ' be visited; for example, removing row 2 of 3 happens after row 3 is already handled.
            For intCount = flxSales.Rows.Count - 1 To 1 Step -1
                ' Reads the stock quantity still outstanding for the line whose number equals the
                ' current row index.
                Dim command As New SqlClient.SqlCommand("SELECT decStockQtyRemain FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDoc AND intLineNo = @SQLine", cn, sqlTran)
                command.Parameters.AddWithValue("@SQDoc", Me.txtDocNumber.Text)
                command.Parameters.AddWithValue("@SQLine", intCount)
                Using reader = command.ExecuteReader
                    reader.Read()
                    Dim qty As Decimal = reader(0)
                    ' A remaining quantity replaces the quantities in columns 4 and 8, and
                    ' `FlxAfterEdit` is rerun so dependent cells recalculate. A zero remainder
                    ' drops the row, so it takes no part in the reversal below.
                    If qty <> 0 Then
                        flxSales(intCount, 4) = qty
                        FlxAfterEdit(4, intCount, False, False)
                        flxSales(intCount, 8) = qty
                        FlxAfterEdit(8, intCount, False, False)
                    Else
                        flxSales.Rows.Remove(intCount)
                    End If
                    reader.Close()
                End Using
            Next
            Dim decTotal As Decimal = 0

            ' The inventory adjustment shares `sqlTran`, so its writes commit or roll back
            ' together with the header and serial updates above.
            Dim objAdjustAdvice As New clInvEntry(sqlTran, clInvEntry.InvEntryType.SalesDeliveryAdvice, Me.dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)

            ' intCount here is the row position after the removals above. The lookups and entries
            ' below take the line's stored line number (its RowId, column 60) instead.
            For intCount = 1 To Me.flxSales.Rows.Count - 1
                Dim decOnHand As Decimal = 0
                Dim decValue As Decimal = 0
                Dim decLastPrice As Decimal = 0
                Dim decLatestBuyToStock As Decimal = 0
                Dim PartNumberAvgCost As Decimal = 0
                Dim LastPrice As Decimal = 0
                Dim AssmTrackID As Long
                Dim comCOGs As Decimal = 0
                Dim intLineNo As Integer = CInt(flxSales(intCount, 60))

                ' If several rows match, the loop keeps the last one. If none match, on-hand,
                ' value, last price and buy-to-stock all stay 0, which sends pricing to the
                ' fallback branch.
                Dim command As New SqlClient.SqlCommand("SELECT tblInvExt.decOnHand, tblInvExt.decValue, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQNumber) AND (tblInvExt.strLocName = @SQLocation)", cn, sqlTran)
                command.Parameters.AddWithValue("@SQNumber", CStr(Me.flxSales.Item(intCount, 1))).SqlDbType = SqlDbType.NVarChar
                command.Parameters.AddWithValue("@SQLocation", CStr(Me.flxSales.Item(intCount, 3))).SqlDbType = SqlDbType.NVarChar
                Using ExtReader As SqlClient.SqlDataReader = command.ExecuteReader
                    While ExtReader.Read
                        decOnHand = CDec(ExtReader.Item(0))
                        decValue = CDec(ExtReader.Item(1))
                        decLastPrice = CDec(ExtReader.Item(2))
                        decLatestBuyToStock = CDec(ExtReader.Item(3))
                    End While
                    ExtReader.Close()
                End Using
                Dim bitExtNegInvMovingAvg As Boolean = CBool(New SqlClient.SqlCommand("SELECT bitNegInvMovingAvg FROM tblCoOpts", cn, sqlTran).ExecuteScalar)

                ' The part's standard cost is passed to the adjustment entry below as
                ' `PartNumberAvgCost`.
                Dim CommandPartNumberAvgCost As New SqlClient.SqlCommand("SELECT decStandardCost FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, sqlTran)
                CommandPartNumberAvgCost.Parameters.AddWithValue("@SQPartNumber", CStr(Me.flxSales.Item(intCount, 1)))
                PartNumberAvgCost = CommandPartNumberAvgCost.ExecuteScalar
                Dim CommandpartNumberLastPrice As New SqlClient.SqlCommand("SELECT decLastPPUnit FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, sqlTran)
                CommandpartNumberLastPrice.Parameters.AddWithValue("@SQPartNumber", CStr(Me.flxSales.Item(intCount, 1)))
                LastPrice = CommandpartNumberLastPrice.ExecuteScalar
                Dim blnZeroCost As Boolean = False
                ' When there is no last purchase price, the location's average cost is used
                ' instead, rounded to 2 places; for example, value 150 over 4 on hand gives 37.50.
                ' The SQL returns 0 when either figure is zero.
                If LastPrice = 0 Then
                    Dim CommandAvgCost As New SqlClient.SqlCommand("SELECT CASE WHEN IE.decOnHand = 0 OR IE.decValue = 0 THEN 0 ELSE IE.decValue / IE.decOnHand END FROM tblInvExt IE WHERE IE.strPartNumber = @SQPartNumber AND IE.strLocName = @SQLocName", cn, sqlTran)
                    CommandAvgCost.Parameters.AddWithValue("@SQPartNumber", CStr(Me.flxSales.Item(intCount, 1)))
                    CommandAvgCost.Parameters.AddWithValue("@SQLocName", CStr(Me.flxSales.Item(intCount, 3)))
                    LastPrice = Math.Round(CDec(CommandAvgCost.ExecuteScalar), 2)
                    ' `blnZeroCost` records that a nonzero cost came from this fallback; it
                    ' selects the fallback price in the on-hand-not-positive branch below and is
                    ' passed to `Add`.
                    If LastPrice <> 0 Then
                        blnZeroCost = True
                    End If
                End If
                ' Fetches the document's original inventory tracking ID, which keys the cost
                ' lookups in `tblInvTrackingDT` below.
                Dim CommandAssemblyTrackID As New SqlClient.SqlCommand("SELECT lngInvTrackID FROM tblOrderDocDA WHERE strOrdDADocID = @SQDoc", cn, sqlTran)
                CommandAssemblyTrackID.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
                Using readerCom As SqlClient.SqlDataReader = CommandAssemblyTrackID.ExecuteReader
                    readerCom.Read()
                    AssmTrackID = CLng(readerCom.Item("lngInvTrackID"))
                    readerCom.Close()
                End Using

                ' Assembly lines reverse each BOM component at its originally tracked unit cost
                ' times the used quantity. For example, tracked value -60 over quantity -3 gives
                ' 20, and 2 used gives a COGS of 40. A component already listed for the same main
                ' line and part is not added again.
                If lstBOM.Any(Function(x) x.intMainLineNo = intLineNo) Then
                    For Each bom In lstBOM.Where(Function(x) x.intMainLineNo = intLineNo).ToList()
                        If Not (lstInvRevItem.Any(Function(x) x.MainLineNo = bom.intMainLineNo AndAlso x.PartNumber = bom.strItemPartNumber)) Then
                            Dim absDecValue As New SqlClient.SqlCommand("Select ABS(decValue)/ABS(decQty) AS COGS from tblInvTrackingDT where lngInvTrackID = @SQInvTrackID and strPartNumber = @SQNumber and strLocName = @SQLocation and intLineNo = @SQLineNo and intMainLineNo = @SQMainLineNo", cn, sqlTran)
                            absDecValue.Parameters.AddWithValue("@SQNumber", bom.strItemPartNumber)
                            absDecValue.Parameters.AddWithValue("@SQLocation", bom.strLocName)
                            absDecValue.Parameters.AddWithValue("@SQInvTrackID", AssmTrackID)
                            absDecValue.Parameters.AddWithValue("@SQMainLineNo", bom.intMainLineNo)
                            absDecValue.Parameters.AddWithValue("@SQLineNo", bom.intLineNo)
                            Dim AbsCogs As Decimal = CDec(absDecValue.ExecuteScalar)

                            lstInvRevItem.Add(New clInvRevItem() With {
                                .PartNumber = bom.strItemPartNumber,
                                .Location = bom.strLocName,
                                .StockQty = bom.decUsedQty.Value,
                                .COGS = AbsCogs * bom.decUsedQty,
                                .LineNo = bom.intLineNo,
                                .MainLineNo = bom.intMainLineNo
                            })

                        End If
                    Next
                Else
                    ' Lines without a BOM look up their tracked cost using the stored line number
                    ' as both line and main line. The unit cost is also kept in `comCOGs` for the
                    ' pricing choice below.
                    Dim absDecValue As New SqlClient.SqlCommand("Select ABS(decValue)/ABS(decQty) AS COGS from tblInvTrackingDT where lngInvTrackID = @SQInvTrackID and strPartNumber = @SQNumber and strLocName = @SQLocation and intLineNo = @SQLineNo and intMainLineNo = @SQMainLineNo", cn, sqlTran)
                    absDecValue.Parameters.AddWithValue("@SQNumber", CStr(Me.flxSales.Item(intCount, 1)))
                    absDecValue.Parameters.AddWithValue("@SQLocation", CStr(Me.flxSales.Item(intCount, 3)))
                    absDecValue.Parameters.AddWithValue("@SQInvTrackID", AssmTrackID)
                    absDecValue.Parameters.AddWithValue("@SQMainLineNo", intLineNo)
                    absDecValue.Parameters.AddWithValue("@SQLineNo", intLineNo)
                    Dim AbsCogs As Decimal = CDec(absDecValue.ExecuteScalar)
                    comCOGs = AbsCogs
                    lstInvRevItem.Add(New clInvRevItem() With {
                        .PartNumber = CStr(Me.flxSales.Item(intCount, 1)),
                        .Location = CStr(Me.flxSales.Item(intCount, 3)),
                        .StockQty = CDec(Me.flxSales.Item(intCount, 8)),
                        .COGS = AbsCogs * CDec(Me.flxSales.Item(intCount, 8)),
                        .LineNo = intLineNo,
                        .MainLineNo = intLineNo
                    })
                End If
                Dim unitPrice As Decimal = 0
                Dim amountsSold As Decimal = 0
                Dim unitPriceMain As Decimal = 0
                Dim hasClearingCost As Boolean = False
                Dim ClearingCostAmountLine As Decimal = 0.0
                ' With stock on hand, the original tracked cost is used when there is one, which
                ' also marks the line as clearing cost; otherwise value divided by on-hand is
                ' used. For BOM lines `comCOGs` stays 0, so they always take value divided by
                ' on-hand.
                If decOnHand > 0 Then
                    If comCOGs > 0 Then
                        hasClearingCost = True
                        unitPrice = comCOGs
                    Else
                        unitPrice = decValue / decOnHand
                    End If
                Else
                    ' With no stock on hand, the last price is divided by buy-to-stock and
                    ' rounded; for example, 24 / 12 gives 2.00. A zero buy-to-stock raises a
                    ' division error, which is caught and gives a unit price of 0.
                    Try
                        If blnZeroCost Then
                            unitPriceMain = Math.Round(LastPrice / decLatestBuyToStock, 2)
                        Else
                            unitPriceMain = Math.Round(decLastPrice / decLatestBuyToStock, 2)
                        End If
                    Catch
                        unitPriceMain = 0
                    End Try
                    unitPrice = unitPriceMain
                End If
                ' The line amount is the unit price times the column 8 quantity, rounded to 2
                ' places; for example, 37.50 × 3 gives 112.50. `decTotal` sums these amounts for
                ' the balancing GL entry.
                amountsSold = Math.Round(unitPrice * CDec(flxSales(intCount, 8)), 2)
                If hasClearingCost Then
                    ClearingCostAmountLine = amountsSold
                End If
                decTotal += Math.Round(amountsSold, 2)
                ' Quantity and amounts are passed negated, so the adjustment brings the stock back
                ' rather than issuing it again. The line's BOM components are passed along with
                ' them.
                objAdjustAdvice.Add(CStr(Me.flxSales.Item(intCount, 1)), Me.flxSales.Item(intCount, 3), (CDec(flxSales.Item(intCount, 8)) * -1), intLineNo, hasClearingCost, ClearingCostAmountLine * -1, 0, amountsSold * -1, CBool(Me.flxSales.Item(intCount, 43)), PartNumberAvgCost, LastPrice, False, 0, blnZeroCost, False, False, lstBOM.Where(Function(x) x.intMainLineNo = intLineNo).ToList(), False)
                Dim binLists As List(Of InvBinExt) = listInvBinExtRowId.Where(Function(x) x.intRowId = intLineNo).ToList()
                If Not binLists Is Nothing Then
                    ' Each bin allocation stored for this line becomes a bin entry, carrying the
                    ' BOM bin allocations whose main row matches it.
                    For Each binList As InvBinExt In binLists
                        objAdjustAdvice.AddBinEntries(binList.strPartNumber, binList.strLocName, binList.decIssueQty, intLineNo, binList.lngBinId, listInvBinExtRowIdBOM.Where(Function(x) x.intMainRowId = binList.intRowId).ToList())
                    Next
                End If
            Next
            ' Commits the inventory journal before the loop below reads each entry's accounts,
            ' amounts and credit flags.
            objAdjustAdvice.uCommitJournal(False, False)
            Dim command2 As New SqlClient.SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustAcct", cn, sqlTran)
            command2.Parameters.AddWithValue("@SQCustAcct", Me.txtCustNumber.Text)
            ' The customer's description is used only in the GL journal comment.
            Dim strCustDesc As String = command2.ExecuteScalar
            ' The GL journal uses the document date, the customer currency and the exchange rate,
            ' and it joins the same transaction.
            Dim objDeliveryAdvice As New clGLEntry(sqlTran, Me.dtpDocDate.Value, Me.strCustCurrencyCode, Me.decExchangeRate, False)
            With objDeliveryAdvice
                .CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
                .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Sales
                .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
                .CustVendGenInvID = Me.txtCustNumber.Text
                .EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
                .PayType = NorreLio.PalladiumEnterprise.clGLEntry.JournalEntryPayType.Unclassifed
                .Comment = Me.txtCustNumber.Text & " - " & strCustDesc & ", Remove Doc"
                .Source = Me.txtDocNumber.Text
            End With
            For intCount = 0 To objAdjustAdvice.EntriesCount - 1
                ' Each GL line posts the sum of reversed COGS whose MainLineNo equals this entry's
                ' MainLineNo, rounded to 2 places. It does not post the entry's own amount. If no
                ' item matches, the line posts 0.
                Dim intClearingJournalAmount As Decimal = Aggregate tmpClearing In lstInvRevItem
                                          Where (tmpClearing.MainLineNo = objAdjustAdvice(intCount).MainLineNo)
                                   Into Sum(tmpClearing.COGS)
                intClearingJournalAmount = Math.Round(intClearingJournalAmount, 2)
                ' An account is posted only when that entry carries an amount for it; whether it
                ' is a debit or a credit comes from the matching `IsCredit` flag.
                If objAdjustAdvice(intCount).AmountRevenue Then
                    objDeliveryAdvice.AddEntry(objAdjustAdvice(intCount).RevenueAccount, intClearingJournalAmount, objAdjustAdvice(intCount).AmountRevenueIsCredit, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
                If objAdjustAdvice(intCount).AmountExp Then
                    objDeliveryAdvice.AddEntry(objAdjustAdvice(intCount).ExpenseAccount, intClearingJournalAmount, objAdjustAdvice(intCount).AmountExpIsCredit, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
                If objAdjustAdvice(intCount).AmountVariance Then
                    objDeliveryAdvice.AddEntry(objAdjustAdvice(intCount).VarianceAccount, intClearingJournalAmount, objAdjustAdvice(intCount).AmountVarianceIsCredit, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
                ' The stock asset account is posted only when stock is integrated with the ledger.
                If PL_NonIntegratedStock = False AndAlso objAdjustAdvice(intCount).AmountAsset <> 0 Then
                    objDeliveryAdvice.AddEntry(objAdjustAdvice(intCount).AssetAccount, intClearingJournalAmount, objAdjustAdvice(intCount).AmountAssetIsCredit, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
            Next
            ' The delivery-advice account takes `decTotal`: a positive total is posted as a
            ' credit, and a negative total is posted as a debit of its absolute value. For
            ' example, 112.50 becomes a credit of 112.50, and a zero total posts nothing. Both
            ' currency branches apply the same rule.
            If isMulticurrency = False Then
                If decTotal > 0 Then
                    objDeliveryAdvice.AddEntry(objDeliveryAdvice.LinkedAccounts.DeliveryAdvice, decTotal, True, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                ElseIf decTotal < 0 Then
                    objDeliveryAdvice.AddEntry(objDeliveryAdvice.LinkedAccounts.DeliveryAdvice, decTotal * -1, False, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
            Else
                If decTotal > 0 Then
                    objDeliveryAdvice.AddEntry(objDeliveryAdvice.LinkedAccounts.DeliveryAdvice, decTotal, True, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                ElseIf decTotal < 0 Then
                    objDeliveryAdvice.AddEntry(objDeliveryAdvice.LinkedAccounts.DeliveryAdvice, decTotal * -1, False, Me.txtDocNumber.Text, Me.intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If
            End If
            ' Commits the GL journal first, because its journal number is needed to link the
            ' inventory tracking rows written next.
            objDeliveryAdvice.uCommit(False, True, False, 0)
            Dim longJrnlTracking = objDeliveryAdvice.RETURNTransJournalNumber
            objAdjustAdvice.uCommitInvTrans(longJrnlTracking, Settings.mEnums.PL_InvTrackingModuleTypes.aectm_Adjustments, Me.txtDocNumber.Text, "Remove Doc")
            ' Only this commit makes the header flag, serial changes, inventory adjustment and GL
            ' journal permanent together.
            sqlTran.Commit()

        Catch ex As Exception
            ' Rollback errors are swallowed so the original exception is still the one shown to
            ' the user.
            Try
                If Not sqlTran Is Nothing Then
                    sqlTran.Rollback()
                End If
            Catch
            End Try
            If Not IsRollBack Then
                ClearForm(True)
            End If
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the refresh and form clear that follow a successful removal.
            Exit Sub
        Finally
            Try
                ' The connection state enum is converted to Boolean, so any state other than
                ' Closed (0) closes the connection. This also runs after a cancelled picker and
                ' after errors.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try
        ' Other open forms are refreshed so they show the removed document's updated stock and
        ' status.
        mSystemVariables.MainForm.RefreshAllForms()
        Me.ClearForm(True)
    End Sub
#End Region
End Class
End Namespace
