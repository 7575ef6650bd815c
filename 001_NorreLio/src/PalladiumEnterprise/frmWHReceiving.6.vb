' Reverses a posted warehouse receiving document inside one SQL transaction, undoing its
' serial/lot, stock, bin and general-ledger effects. RemoveDocument marks the document header as
' cleared and logs a reversal record for each serial or lot. It reloads each grid line's remaining
' quantity from the database, posts negated inventory and bin entries, and builds the matching GL
' journal, whose number then links the inventory transactions. Any exception rolls everything back
' and shows an error dialog; on success the transaction is committed, other forms are refreshed
' and the form is cleared. Option Compare Text makes the StrComp currency check below
' case-insensitive.
Option Compare Text

Imports Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.ExtensionMethods
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Entities
Imports NorreLio.Palladium.Common.Components
Imports NorreLio.Palladium.Common.Entities.BusinessObjects.Core.Warehouse
Imports NorreLio.Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Helpers.Modules.Warehouse
Imports NorreLio.Palladium.Common.Search.Components
Imports NorreLio.Palladium.Common.Search.Entities.SearchObjects
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This method removes a WH Receiving.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveDocument()

        ' Runs before the transaction is started, so whatever it does is outside the rollback in
        ' the Catch block.
        PrepareBinForAdjust()

        ' Every command below runs in this one transaction, so a failure at any step rolls back
        ' all reversal work.
        Dim sqStarvationTrans As SqlClient.SqlTransaction = Nothing
        ' Set just before the serial/lot rule exception is thrown so the Catch block can tell it
        ' apart from other errors and keep the form's contents for the user.
        Dim bInvalidUserOperation As Boolean = False

        Try

            ' Reuses an already open connection; the Finally block closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqStarvationTrans = cn.BeginTransaction

            Dim bMCEnabled As Boolean = False
            ' Multicurrency handling applies only when it is enabled and the vendor's currency
            ' differs from home currency. Under Option Compare Text, codes that differ only in
            ' letter case count as equal here.
            If PL_MulticurrencyEnabled = True And (StrComp(strVendCurrencyCode, PL_HomeCurrencyCode) <> 0) Then
                bMCEnabled = True
            End If

            Dim sqCommand As SqlClient.SqlCommand

            ' Stamps the document header as cleared, recording today's date and the current user
            ' against the document number in the text box.
            sqCommand = New SqlClient.SqlCommand("UPDATE tblOrderDocPG " &
                                                      "SET dteSystemDate = @SQDate, " &
                                                      "strUserName = @SQUser, " &
                                                      "bitCleared = 1 " &
                                                      "WHERE strOrdPGDocID = @SQDocNumber", cn, sqStarvationTrans)

            sqCommand.Parameters.AddWithValue("@SQDate", Today)
            sqCommand.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            sqCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            sqCommand.ExecuteNonQuery()


            ' One insert command is shared by all serial/lot lines; its parameters are cleared and
            ' rebuilt for each serial before it runs.
            Dim sqCommand_Ser As New SqlClient.SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty," &
                                                          "strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinID) VALUES (@SQstrPartNumber, @SQstrSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, @SQdecQty, @SQstrLocation, @SQintStatus, @SQbitExpiryDate, @SQdteExpiryDate,@SQlngBinID)", cn, sqStarvationTrans)

            Dim cInvEntry As clInvEntry
            ' Grid row 0 is the header row, so data rows start at 1, and the row index is also
            ' used as the document line number.
            For r As Integer = 1 To flxPurchases.Rows.Count - 1

                ' Each row's UserData holds its serial/lot collection; rows without one have no
                ' serial or lot work to undo.
                Dim oSerial As clSerialNumbers = CType(flxPurchases.Rows(r).UserData, clSerialNumbers)

                If oSerial IsNot Nothing Then

                    ' The collection is zero-based, so z runs from 1 to Count and items are read
                    ' at z - 1.
                    For z As Integer = 1 To oSerial.Count

                        ' An empty LastDoc means the serial or lot has not moved on to another
                        ' document; otherwise the whole removal is refused and rolled back.
                        If oSerial(z - 1).LastDoc.Length = 0 Then

                            Dim decTotalQty As Decimal
                            decTotalQty = 0

                            sqCommand_Ser.Parameters.Clear()
                            sqCommand_Ser.Parameters.AddWithValue("@SQstrDocID", txtDocNumber.Text)
                            sqCommand_Ser.Parameters.AddWithValue("@SQintLineNo", r)
                            sqCommand_Ser.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            sqCommand_Ser.Parameters.AddWithValue("@SQdteUpdatedDate", Today)
                            sqCommand_Ser.Parameters.AddWithValue("@SQintType", mEntEnums.PL_SerialNumberTypes.PL_Sernum_Doc)
                            sqCommand_Ser.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPurchases.Item(r, 1)))
                            sqCommand_Ser.Parameters.AddWithValue("@SQstrLocation", CStr(flxPurchases.Item(r, 3)))
                            sqCommand_Ser.Parameters.AddWithValue("@SQintStatus", mEntEnums.PL_SerialNumberStatus.PL_Sernum_Included)
                            sqCommand_Ser.Parameters.AddWithValue("@SQdecQty", oSerial(z - 1).Quantity)

                            ' The negated quantity is what the lot and serial tables receive
                            ' further down, so the receipt is taken back out. For example, a lot
                            ' received with quantity 3 against a lot row holding 10 ends at 7.
                            decTotalQty = oSerial(z - 1).Quantity * -1

                            sqCommand_Ser.Parameters.AddWithValue("@SQstrSerialNumber", oSerial(z - 1).SerialNumber)
                            sqCommand_Ser.Parameters.AddWithValue("@SQbitExpiryDate", oSerial(z - 1).ExpiryDateExists)

                            If oSerial(z - 1).ExpiryDateExists = True Then
                                ' Formatting to midnight and converting back drops any time-of-day
                                ' part, so only the date is stored.
                                sqCommand_Ser.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerial(z - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                            Else
                                sqCommand_Ser.Parameters.AddWithValue("@SQdteExpiryDate", System.DBNull.Value)
                            End If

                            sqCommand_Ser.Parameters.AddWithValue("@SQlngBinID", oSerial(z - 1).BinID)
                            sqCommand_Ser.ExecuteNonQuery()

                            ' A fresh command is built for each serial or lot; the branch below
                            ' picks its SQL and adds the parameters particular to that branch,
                            ' then the shared parameters are added after the branch.
                            Dim sqCommand_Serial As New SqlClient.SqlCommand()
                            sqCommand_Serial.Connection = cn
                            sqCommand_Serial.Transaction = sqStarvationTrans

                            ' Lots are keyed by part, lot number, location and bin and have their
                            ' quantity adjusted; serial numbers are keyed by part and serial
                            ' alone.
                            If oSerial(z - 1).SerialLotType = mEntEnums.PL_LotSerialTypes.PL_Lot Then

                                'Check if Lot Exists
                                Dim sqCommand_CheckLot As New SqlClient.SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId", cn, sqStarvationTrans)

                                sqCommand_CheckLot.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(r, 1)))
                                sqCommand_CheckLot.Parameters.AddWithValue("@SQLotNumber", oSerial(z - 1).SerialNumber)
                                sqCommand_CheckLot.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases.Item(r, 3)))
                                sqCommand_CheckLot.Parameters.AddWithValue("@SQlngBinId", oSerial(z - 1).BinID)

                                ' The count decides between updating the existing lot row and
                                ' inserting a new one.
                                Dim intLotCount As Integer = CInt(sqCommand_CheckLot.ExecuteScalar())

                                If intLotCount > 0 Then
                                    sqCommand_Serial.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQQty, dteUpdatedDate = @SQUpdatedDate, bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId"
                                Else
                                    ' The VALUES list has no column names, so it depends on
                                    ' tblInvLotExt's column order matching this parameter order.
                                    sqCommand_Serial.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQPartNumber,@SQLotNumber,@SQLocName,@SQQty,@SQbitExpiryDate,@SQdteExpiryDate,@SQUpdatedDate,@SQlngBinId,GetDate())"
                                End If

                                sqCommand_Serial.Parameters.AddWithValue("@SQLotNumber", oSerial(z - 1).SerialNumber)
                                sqCommand_Serial.Parameters.AddWithValue("@SQbitExpiryDate", oSerial(z - 1).ExpiryDateExists)

                                If oSerial(z - 1).ExpiryDateExists = True Then
                                    sqCommand_Serial.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerial(z - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    sqCommand_Serial.Parameters.AddWithValue("@SQdteExpiryDate", System.DBNull.Value)
                                End If

                            Else 'Serial Numbers

                                'Check if Serial Nr Exists
                                Dim sqCommand_CheckSerial As New SqlClient.SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, sqStarvationTrans)

                                sqCommand_CheckSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(r, 1)))
                                sqCommand_CheckSerial.Parameters.AddWithValue("@SQSerialNumber", oSerial(z - 1).SerialNumber)

                                ' Same existence check for serial numbers. When the row exists,
                                ' its location, quantity, status, document and bin are overwritten
                                ' rather than added to.
                                Dim intLotCount As Integer = CInt(sqCommand_CheckSerial.ExecuteScalar())

                                If intLotCount > 0 Then
                                    sqCommand_Serial.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQLocName, decQty = @SQQty, intStatus = @SQStatus, strDocID = @SQDocID, dteUpdatedDate = @SQUpdatedDate, lngBinId = @SQlngBinId WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber"
                                Else
                                    ' Positional insert again: the parameter order must follow
                                    ' tblInvSerialExt's column order, including the dimension flag
                                    ' and value.
                                    sqCommand_Serial.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQPartNumber,@SQSerialNumber,@SQLocName,@SQQty,@SQStatus,@SQDocID,@SQUpdatedDate,@SQDimensionExist,@SQDimension,@SQlngBinId,GetDate())"
                                End If

                                sqCommand_Serial.Parameters.AddWithValue("@SQSerialNumber", oSerial(z - 1).SerialNumber)
                                sqCommand_Serial.Parameters.AddWithValue("@SQStatus", mEntEnums.PL_SerialNumberStatus.PL_Sernum_Included)
                                sqCommand_Serial.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                                If oSerial(z - 1).DimensionExists = True Then
                                    sqCommand_Serial.Parameters.AddWithValue("@SQDimensionExist", True)
                                    sqCommand_Serial.Parameters.AddWithValue("@SQDimension", oSerial(z - 1).Dimension)
                                Else
                                    sqCommand_Serial.Parameters.AddWithValue("@SQDimensionExist", False)
                                    ' Without a dimension, the flag is False and the dimension is
                                    ' stored as an empty string.
                                    sqCommand_Serial.Parameters.AddWithValue("@SQDimension", "")
                                End If

                            End If

                            ' Parameters shared by both branches. SqlClient binds them by name, so
                            ' adding them after the branch-specific ones is harmless.
                            sqCommand_Serial.Parameters.AddWithValue("@SQlngBinId", oSerial(z - 1).BinID)
                            sqCommand_Serial.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases.Item(r, 1)))
                            sqCommand_Serial.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases.Item(r, 3)))

                            sqCommand_Serial.Parameters.AddWithValue("@SQQty", decTotalQty)
                            sqCommand_Serial.Parameters.AddWithValue("@SQUpdatedDate", Today)
                            sqCommand_Serial.ExecuteNonQuery()


                        Else
                            bInvalidUserOperation = True
                            ' Reports the grid line number. The throw jumps to the Catch block,
                            ' which rolls back every update made so far.
                            Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Line #" & r & " contain Serial / Lot Numbers which have been Assigned on a Sales Invoice.")
                        End If

                    Next

                End If

            Next

            ' Cleared before the grid is rewritten from the database's remaining quantities.
            blnPosted = False

            ' Walks backwards because rows are removed inside the loop; going forward would shift
            ' later rows up and skip them.
            For r As Integer = (flxPurchases.Rows.Count - 1) To 1 Step -1


                ' Looks up the stock quantity still remaining on the stored line whose number
                ' equals the grid row index.
                Dim sqcommand_Qty As New SqlClient.SqlCommand("SELECT decStockQtyRemain FROM tblOrderDocPGDT " &
                                                              "WHERE strOrdPGDocID = @SQDoc AND intLineNo = @SQLine",
                                                              cn, sqStarvationTrans)

                sqcommand_Qty.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
                sqcommand_Qty.Parameters.AddWithValue("@SQLine", r)

                Using drtemp = sqcommand_Qty.ExecuteReader

                    ' Assumes the line exists; if Read finds no row, reading the item throws and
                    ' the whole transaction is rolled back.
                    drtemp.Read()
                    Dim decRemainQty As Decimal = CDec(drtemp.Item(0))

                    ' A line with nothing left is dropped from the reversal. Otherwise both
                    ' quantity columns are set to the remaining quantity and the edit handler is
                    ' rerun for each column, as it would be after a user edit, so the row's
                    ' amounts are recalculated for the reduced quantity.
                    If decRemainQty <> 0 Then

                        flxPurchases.Item(r, 4) = decRemainQty
                        FlxAfterEdit(4, r, False, False)
                        flxPurchases.Item(r, 8) = decRemainQty
                        FlxAfterEdit(8, r, False, False)

                    Else
                        flxPurchases.Rows.Remove(r)
                    End If

                    drtemp.Close()

                End Using

            Next

            ' Collects the negated stock movements as an adjustment dated on the document date;
            ' its journal lines feed the GL entry built later.
            cInvEntry = New clInvEntry(sqStarvationTrans, clInvEntry.InvEntryType.Purchases, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)

            For r As Integer = 1 To flxPurchases.Rows.Count - 1

                Dim decAmount As Decimal
                decAmount = 0

                ' A tax line object in column 14 (when tax codes are set up) supplies the line
                ' subtotal; otherwise column 13's amount is used.
                If flxPurchases.Item(r, 14) IsNot Nothing And (oTaxCodes.TaxNotSetup = False) Then

                    Dim oTaxLine As clTaxLine
                    oTaxLine = CType(flxPurchases.Item(r, 14), clTaxLine)
                    If bMCEnabled = False Then
                        decAmount = oTaxLine.ReturnSubTotal()

                    Else
                        ' Converts to home currency and rounds to cents. For example, 100.00 at
                        ' rate 1.2345 gives 123.45.
                        decAmount = oTaxLine.ReturnSubTotal() * decExchangeRate
                        decAmount = Math.Round(decAmount, 2)
                    End If

                Else

                    If bMCEnabled = False Then
                        decAmount = CDec(flxPurchases.Item(r, 13))
                    Else
                        decAmount = (CDec(flxPurchases.Item(r, 13)) * decExchangeRate)
                        decAmount = Math.Round(decAmount, 2)
                    End If

                End If

                Dim decAVGPrice As Decimal
                decAVGPrice = 0
                ' Average unit price is the amount over column 8's quantity, rounded to cents. For
                ' example, 123.45 over 4 gives 30.86. Column 8 was set above to the non-zero
                ' remaining quantity for every row still in the grid.
                decAVGPrice = Math.Round(decAmount / CDec(flxPurchases.Item(r, 8)), 2)
                ' Quantity, amount and price are all negated so the entry reverses the original
                ' receipt.
                cInvEntry.Add(flxPurchases.Item(r, 1), flxPurchases.Item(r, 3), CDec(flxPurchases.Item(r, 8)) * -1, r, True, decAmount * -1, decAVGPrice * -1,
                              0, False, 0, 0, False, 0, False, False, False, Nothing, False)

                ' Picks the bin rows recorded for this grid line by matching their document line
                ' id against column 0.
                Dim listInvBinExt =
                        listInvBinExtRowId.Where(Function(p) p.intDocumentLineId = flxPurchases.Item(r, 0)).ToList

                If listInvBinExt IsNot Nothing Then
                    For Each dr As Global.Palladium.DAL.InvBinExt In listInvBinExt
                        ' Bin quantities are scaled by column 15's factor and negated. For
                        ' example, an issued quantity of 2 with a factor of 12 posts -24 to that
                        ' bin.
                        cInvEntry.AddBinEntries(dr.strPartNumber, dr.strLocName, dr.decIssueQty * CDec(flxPurchases.Item(r, 15)) * -1,
                                                r, dr.lngBinId, Nothing)
                    Next
                End If

            Next

            ' Must run before the GL loop below, which reads the accounts and amounts held on each
            ' inventory entry.
            cInvEntry.uCommitJournal(False, False)

            ' The form's totals are flipped so the GRV posting below goes the opposite way to the
            ' original receipt.
            decSubTotal = decSubTotal * -1
            decVATTotal = decVATTotal * -1
            decGrandTotal = decGrandTotal * -1

            ' The vendor description is only used to build the journal comment.
            Dim sqCommandVendAcc As New SqlClient.SqlCommand("SELECT strVendDesc FROM tblVendors WHERE strVendName = @SQVendAcct", cn, sqStarvationTrans)
            sqCommandVendAcc.Parameters.AddWithValue("@SQVendAcct", txtVendNumber.Text)
            Dim strVendName As String = CStr(sqCommandVendAcc.ExecuteScalar)

            Dim oGLEntry As New clGLEntry(sqStarvationTrans, dtpDocDate.Value, strVendCurrencyCode, decExchangeRate, False)

            oGLEntry.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            oGLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Purchases
            oGLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
            oGLEntry.CustVendGenInvID = txtVendNumber.Text
            oGLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
            oGLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            oGLEntry.Comment = txtVendNumber.Text & " - " & strVendName & ", Remove Doc"
            oGLEntry.Source = txtDocNumber.Text

            Dim x As Integer
            ' Each inventory entry contributes revenue, expense and variance lines, plus an asset
            ' line unless stock is non-integrated.
            For x = 0 To cInvEntry.EntriesCount - 1

                oGLEntry.AddEntry(cInvEntry.Item(x).RevenueAccount, cInvEntry.Item(x).AmountRevenue, cInvEntry.Item(x).AmountRevenueIsCredit,
                                  txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)

                oGLEntry.AddEntry(cInvEntry.Item(x).ExpenseAccount, cInvEntry.Item(x).AmountExp, cInvEntry.Item(x).AmountExpIsCredit,
                                  txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)

                oGLEntry.AddEntry(cInvEntry.Item(x).VarianceAccount, cInvEntry.Item(x).AmountVariance, cInvEntry.Item(x).AmountVarianceIsCredit,
                                  txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)

                If Not PL_NonIntegratedStock Then
                    oGLEntry.AddEntry(cInvEntry.Item(x).AssetAccount, cInvEntry.Item(x).AmountAsset, cInvEntry.Item(x).AmountAssetIsCredit,
                                      txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If

            Next

            ' The GRV line's direction follows the sign of the (now negated) subtotal. For
            ' example, an original subtotal of 500 is now -500, so 500 is posted with the flag
            ' False; a zero subtotal posts no GRV line.
            If bMCEnabled = False Then
                If decSubTotal > 0 Then
                    oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decSubTotal, True, txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                ElseIf decSubTotal < 0 Then
                    oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decSubTotal * -1, False, txtDocNumber.Text, intDocumentDepartment, 0, "", False, "", 0, False, False, "", False)
                End If

            Else
                Dim decHC_subTotal As Decimal

                ' The home-currency amount is rounded to cents and the foreign amount is passed
                ' alongside it. For example, -200 at rate 1.5 gives -300, so 300 is posted with a
                ' foreign value of 200.
                decHC_subTotal = decSubTotal * decExchangeRate
                decHC_subTotal = Math.Round(decHC_subTotal, 2)

                If decSubTotal > 0 Then
                    oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decHC_subTotal, True, txtDocNumber.Text, intDocumentDepartment, decSubTotal, "", False, "", 0, False, False, "", False)
                ElseIf decSubTotal < 0 Then
                    oGLEntry.AddEntry(oGLEntry.LinkedAccounts.GRV, decHC_subTotal * -1, False, txtDocNumber.Text, intDocumentDepartment, decSubTotal * -1, "", False, "", 0, False, False, "", False)
                End If

            End If


            ' The journal number exists only after this commit, and the inventory transactions
            ' below need it.
            oGLEntry.uCommit(False, False, False, 0)

            Dim lngJournalNumber As Long
            lngJournalNumber = oGLEntry.RETURNTransJournalNumber

            ' Ties the stock transactions to the GL journal just created, tagged with the document
            ' number.
            cInvEntry.uCommitInvTrans(lngJournalNumber, 1, txtDocNumber.Text, "Remove Doc")

            For r As Integer = (flxPurchases.Rows.Count - 1) To 1 Step -1
                ' Serial-type lines are left out of the negative stock check.
                If CInt(flxPurchases.GetData(r, 21)) <> mEntEnums.PL_DocumentItemType.PL_Itm_Serial Then

                    sqCommand = New SqlClient.SqlCommand("SELECT tblInvExtBin.decOnHand " &
                                                             "FROM tblInvExtBin " &
                                                             "WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQBinID)",
                                                             cn, sqStarvationTrans)

                    sqCommand.Parameters.AddWithValue("@SQNumber", flxPurchases.GetData(r, 1))
                    sqCommand.Parameters.AddWithValue("@SQLocation", flxPurchases.GetData(r, 3))
                    ' Column 59 holds the line's bin id, so on-hand is read for the part, location
                    ' and bin together.
                    sqCommand.Parameters.AddWithValue("@SQBinID", flxPurchases.GetData(r, 59))

                    Dim decOnHand As Decimal
                    decOnHand = 0

                    Using dr = sqCommand.ExecuteReader
                        ' Assumes a bin row exists; if it doesn't, reading the item throws and
                        ' everything rolls back.
                        dr.Read()
                        decOnHand = CDec(dr.Item(0))
                        dr.Close()
                    End Using

                    ' When column 45 is set, a negative on-hand balance after the reversal aborts
                    ' the removal, and the throw rolls back all earlier steps.
                    If decOnHand < 0 And flxPurchases.GetData(r, 45) Then
                        Throw New Settings.NoNegativeInventoryException("Item Number: " & flxPurchases.GetData(r, 1) & " On Hand: " & decOnHand)
                    End If

                End If
            Next

            ' Reached only when every step and check above has succeeded.
            sqStarvationTrans.Commit()

        Catch ex As Exception

            Try
                ' Rollback errors are swallowed so the dialog shows the original exception, not
                ' the rollback failure.
                If sqStarvationTrans IsNot Nothing Then sqStarvationTrans.Rollback()
            Catch
            End Try

            ' A rule violation keeps the form as it is so the user can see the problem; any other
            ' error clears it.
            If Not bInvalidUserOperation Then ClearForm(True)
            ErrorDialog.Show(ex, Me, False)
            ' Skips the refresh and final clear; the Finally block still closes the connection.
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Runs only after a successful commit, so other open forms pick up the removed document.
        MainForm.RefreshAllForms()

        ClearForm(True)

    End Sub

End Class
End Namespace
