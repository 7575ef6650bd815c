' Writes a delivery advice in one SQL transaction on `cn`. First it inserts the header, then each
' filled grid row becomes a line, lowers its sales order line's remaining quantities and, under
' accrual type 0, queues a stock issue with its bin rows. The queued entries then produce the
' inventory tracking and, when they carry asset amounts, a balancing journal. Their IDs are
' written back onto the header and the DA number is stored before the commit. Any exception rolls
' everything back and is shown to the user, and the connection is closed either way.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice

    ''' <summary>
    ''' Records the delivery advice as LoadDeliveryAdvice reads it back and RemoveDocument undoes
    ''' it: the header (tblOrderDocDA) and lines (tblOrderDocDADT, all still to invoice; their bins
    ''' in tblOrderDocDADTBin), the stock leaving its bins through clInvEntry, one journal moving
    ''' that cost from stock to the delivery advice account (RemoveDocument posts it back), the
    ''' order lines' remaining quantities and the DA number in tblLastIDs.
    ''' </summary>
    Private Sub ProcessDeliveryAdvice()
        ' Declared outside the Try so the Catch can roll back; it stays Nothing if opening the
        ' connection or BeginTransaction fails, and then no rollback is tried.
        Dim Trans As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Trans = cn.BeginTransaction()
            ' Foreign only when multicurrency is on and the customer currency differs from the
            ' home code, compared case-insensitively: a home code "ZAR" and a customer "zar" give
            ' a home-currency document with rate 1.
            Dim blnIsForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim strCurrency As String = If(blnIsForeign, strCustCurrencyCode, PL_HomeCurrencyCode)
            ' Form amounts are in the customer's currency; multiplying by decRate gives home
            ' amounts. Example: subtotal 100 at rate 18.5 stores @SQSub 1850.00 and @SQSubF 100,
            ' while a home document stores the value itself and 0 in every F column.
            Dim decRate As Decimal = If(blnIsForeign, decExchangeRate, 1D)
            ' This one number keys the header, every line and bin row, the journal source and the
            ' final header update, so all of them agree.
            Dim strDoc As String = txtDocNumber.Text

            ' The header's system date comes from the server's GETDATE(), and the cleared,
            ' printed, emailed and bookmark flags always start at 0.
            Dim cmdHead As New SqlClient.SqlCommand("INSERT INTO tblOrderDocDA (strOrdDADocID, strCustName, dteJournalDate, dteRequired, dteSystemDate, strUserName, strSoldTo, strShipTo, strReference, strOrdDocID, strNotes, strAddInfo, " &
                "decSubTotal, decVAT, decTotal, decSubTotalF, decVATF, decTotalF, bitIsForeign, strCurrency, decExchange, strTerm, intDept, strSalesName, decDiscPerc, decDiscAmt, decDiscAmtF, bitCleared, bitPrinted, bitEmailed, bitBookmark, " &
                "strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, dteField13, dteField14, decTotalWeight, decTotalVolWeight, decDeliveryCost, decDeliveryCostF) " &
                "VALUES (@SQDoc, @SQCust, @SQDate, @SQReq, GETDATE(), @SQUser, @SQSoldTo, @SQShipTo, @SQRef, @SQOrder, @SQNotes, @SQAddInfo, @SQSub, @SQVAT, @SQTotal, @SQSubF, @SQVATF, @SQTotalF, @SQForeign, @SQCurrency, @SQRate, @SQTerm, @SQDept, @SQSales, @SQDiscPerc, @SQDisc, @SQDiscF, 0, 0, 0, 0, " &
                "@SQF1, @SQF2, @SQF3, @SQF4, @SQF5, @SQF6, @SQF7, @SQF8, @SQF9, @SQF10, @SQF11, @SQF12, @SQF13, @SQF14, @SQWeight, @SQVolWeight, @SQDel, @SQDelF)", cn, Trans)
            With cmdHead.Parameters
                .AddWithValue("@SQDoc", strDoc)
                .AddWithValue("@SQCust", txtCustNumber.Text)
                .AddWithValue("@SQDate", dtpDocDate.Value)
                .AddWithValue("@SQReq", dtpRequested.Value)
                .AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                .AddWithValue("@SQSoldTo", txtCustomerInfo.Text)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQRef", txtReference.Text)
                .AddWithValue("@SQOrder", txtSONumber.Text)
                .AddWithValue("@SQNotes", txtNotes.Text)
                .AddWithValue("@SQAddInfo", txtAddInfo.Text)
                .AddWithValue("@SQSub", Math.Round(nudSubTotal.Value * decRate, 2))
                .AddWithValue("@SQVAT", Math.Round(nudVAT.Value * decRate, 2))
                .AddWithValue("@SQTotal", Math.Round(nudTotal.Value * decRate, 2))
                .AddWithValue("@SQSubF", If(blnIsForeign, nudSubTotal.Value, 0D))
                .AddWithValue("@SQVATF", If(blnIsForeign, nudVAT.Value, 0D))
                .AddWithValue("@SQTotalF", If(blnIsForeign, nudTotal.Value, 0D))
                .AddWithValue("@SQForeign", blnIsForeign)
                .AddWithValue("@SQCurrency", strCurrency)
                .AddWithValue("@SQRate", decRate)
                .AddWithValue("@SQTerm", strDocumentTerms)
                .AddWithValue("@SQDept", intDocumentDepartment)
                .AddWithValue("@SQSales", strSalesName)
                .AddWithValue("@SQDiscPerc", nudDiscountPerc.Value)
                .AddWithValue("@SQDisc", Math.Round(nudDiscount.Value * decRate, 2))
                .AddWithValue("@SQDiscF", If(blnIsForeign, nudDiscount.Value, 0D))
                ' The array's order maps cboField1 to @SQF1 through cboField12 to @SQF12, which
                ' the i + 1 in the name relies on.
                Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
                For i As Integer = 0 To 11
                    .AddWithValue("@SQF" & (i + 1), cboFields(i).Text)
                Next
                .AddWithValue("@SQF13", dtpField13.Value)
                .AddWithValue("@SQF14", dtpField14.Value)
                .AddWithValue("@SQWeight", nudWeightCL.Value)
                .AddWithValue("@SQVolWeight", nudVolumetricCL.Value)
                .AddWithValue("@SQDel", Math.Round(nudDeliveryCost.Value * decRate, 2))
                .AddWithValue("@SQDelF", If(blnIsForeign, nudDeliveryCost.Value, 0D))
            End With
            cmdHead.ExecuteNonQuery()

            ' Collects the stock movements under the same transaction, so they roll back with the
            ' rest if a later step fails.
            Dim oInvEntries As New clInvEntry(Trans, clInvEntry.InvEntryType.SalesDeliveryAdvice, dtpDocDate.Value, clInvEntry.eTIMSStockType.Sales)
            ' The three quantity-remaining columns, and the three stock ones, all start at the
            ' full quantity, so the whole line is still open for invoicing.
            Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO tblOrderDocDADT (strOrdDADocID, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, decQtyRemain, decDAQtyRemain, strUnit, decStockQty, decStockQtyRemain, decStockDAQtyRemain, strStockUnit, intType, " &
                "decPriceEaInc, decEaIncTaxF, strTaxCode, decLineTaxAmt, decLineTotInc, decLineTaxAmtF, decTotIncTaxF, decPriceEaExc, decLineTotExc, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, strSalesName, " &
                "strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, " &
                "decItemWeight, decVolumetricWeight, bitContainerItem, bitDelCost, intBillingMethod, decBuyoutCost, uidTransactionFieldID, strPartExtendedDesc, bitFromGRV, strGRVDocNum, intGRVLineNo) " &
                "VALUES (@SQDoc, @SQLine, @SQPart, @SQDesc, @SQLoc, @SQQty, @SQQty, @SQQty, @SQUnit, @SQStock, @SQStock, @SQStock, @SQStockUnit, @SQType, @SQPrice, @SQPriceF, @SQTaxCode, @SQTax, @SQTot, @SQTaxF, @SQTotF, @SQPriceExc, @SQTotExc, @SQDiscPerc, @SQDisc, @SQDiscF, @SQDiscTax, @SQSales, " &
                "@SQI1, @SQI2, @SQI3, @SQI4, @SQI5, @SQI6, @SQL1, @SQL2, @SQL3, @SQL4, @SQL5, @SQL6, @SQL7, @SQL8, @SQL9, @SQL10, @SQL11, @SQL12, @SQWeight, @SQVolWeight, @SQContainer, @SQDelCost, @SQBilling, @SQBuyout, @SQUid, @SQExtDesc, @SQFromGRV, @SQGRV, @SQGRVLine)", cn, Trans)
            Dim cmdBin As New SqlClient.SqlCommand("INSERT INTO tblOrderDocDADTBin (strOrdDADocID, intLineNo, lngBinId, decQty) VALUES (@SQDoc, @SQLine, @SQBin, @SQQty)", cn, Trans)
            Dim cmdRemain As New SqlClient.SqlCommand("UPDATE tblOrderDocDT SET decQtyRemaining = decQtyRemaining - @SQQty, decStockQtyRemain = decStockQtyRemain - @SQStock WHERE strOrdDocID = @SQOrder AND intLineNo = @SQLine", cn, Trans)
            ' Row 0 is the grid header. The row index r becomes intLineNo, so skipped rows leave
            ' gaps in the line numbers and the bin rows must use the same r.
            For r As Integer = 1 To flxSales.Rows.Count - 1
                ' A row with no part number in column 1 writes no line, touches no order line and
                ' moves no stock.
                If Len(CStr(flxSales(r, 1))) = 0 Then Continue For
                ' Val reads the leading number of the cell's text, so an empty or non-numeric cell
                ' gives 0 rather than an error.
                Dim decQty As Decimal = CDec(Val(flxSales(r, 4)))
                Dim decStock As Decimal = CDec(Val(flxSales(r, 8)))
                Dim decTot As Decimal = CDec(Val(flxSales(r, 14)))
                Dim decTax As Decimal = CDec(Val(flxSales(r, 13)))
                cmdLine.Parameters.Clear()
                With cmdLine.Parameters
                    .AddWithValue("@SQDoc", strDoc)
                    .AddWithValue("@SQLine", r)
                    .AddWithValue("@SQPart", CStr(flxSales(r, 1)))
                    .AddWithValue("@SQDesc", CStr(flxSales(r, 2)))
                    .AddWithValue("@SQLoc", CStr(flxSales(r, 3)))
                    .AddWithValue("@SQQty", decQty)
                    .AddWithValue("@SQUnit", CStr(flxSales(r, 7)))
                    .AddWithValue("@SQStock", decStock)
                    .AddWithValue("@SQStockUnit", CStr(flxSales(r, 9)))
                    .AddWithValue("@SQType", CInt(Val(flxSales(r, 19))))
                    ' Unit prices are stored to 4 decimals and money totals to 2, both after
                    ' conversion to home currency.
                    .AddWithValue("@SQPrice", Math.Round(CDec(Val(flxSales(r, 10))) * decRate, 4))
                    .AddWithValue("@SQPriceF", If(blnIsForeign, CDec(Val(flxSales(r, 10))), 0D))
                    .AddWithValue("@SQTaxCode", CStr(flxSales(r, 12)))
                    .AddWithValue("@SQTax", Math.Round(decTax * decRate, 2))
                    .AddWithValue("@SQTot", Math.Round(decTot * decRate, 2))
                    .AddWithValue("@SQTaxF", If(blnIsForeign, decTax, 0D))
                    .AddWithValue("@SQTotF", If(blnIsForeign, decTot, 0D))
                    ' The excluding-tax unit price is the home total divided by the quantity.
                    ' Example: total 115, rate 1, quantity 4 gives 28.7500, and a zero quantity
                    ' stores 0 instead of dividing.
                    .AddWithValue("@SQPriceExc", If(decQty = 0, 0D, Math.Round(decTot * decRate / decQty, 4)))
                    .AddWithValue("@SQTotExc", Math.Round(decTot * decRate, 2))
                    .AddWithValue("@SQDiscPerc", CDec(Val(flxSales(r, 11))))
                    .AddWithValue("@SQDisc", Math.Round(CDec(Val(flxSales(r, 41))) * decRate, 2))
                    .AddWithValue("@SQDiscF", If(blnIsForeign, CDec(Val(flxSales(r, 41))), 0D))
                    ' If(cell, False) turns an empty (Nothing) cell into False before CBool.
                    .AddWithValue("@SQDiscTax", CBool(If(flxSales(r, 43), False)))
                    .AddWithValue("@SQSales", CStr(flxSales(r, 45)))
                    For i As Integer = 1 To 6
                        ' Grid columns 20 to 25 feed invoice fields 1 to 6, and columns 26 to 37
                        ' feed line fields 1 to 12.
                        .AddWithValue("@SQI" & i, CStr(flxSales(r, 19 + i)))
                    Next
                    For i As Integer = 1 To 12
                        .AddWithValue("@SQL" & i, CStr(flxSales(r, 25 + i)))
                    Next
                    .AddWithValue("@SQWeight", CDec(Val(flxSales(r, 46))))
                    .AddWithValue("@SQVolWeight", CDec(Val(flxSales(r, 47))))
                    .AddWithValue("@SQContainer", CBool(If(flxSales(r, 49), False)))
                    .AddWithValue("@SQDelCost", CBool(If(flxSales(r, 50), False)))
                    .AddWithValue("@SQBilling", CInt(Val(flxSales(r, 51))))
                    .AddWithValue("@SQBuyout", CDec(Val(flxSales(r, 55))))
                    ' A row that already carries a Guid keeps it; any other value gets a fresh
                    ' Guid for this line.
                    .AddWithValue("@SQUid", If(TypeOf flxSales(r, 56) Is Guid, flxSales(r, 56), Guid.NewGuid()))
                    .AddWithValue("@SQExtDesc", CStr(flxSales(r, 57)))
                    .AddWithValue("@SQFromGRV", CBool(If(flxSales(r, 64), False)))
                    .AddWithValue("@SQGRV", CStr(flxSales(r, 65)))
                    .AddWithValue("@SQGRVLine", CInt(Val(flxSales(r, 66))))
                End With
                cmdLine.ExecuteNonQuery()

                ' The order line it delivers (column 0, as the conversion puts it) keeps what is still to deliver.
                cmdRemain.Parameters.Clear()
                ' Both the sale-unit quantity and the stock quantity are subtracted, so the order
                ' line's two remaining figures fall together.
                cmdRemain.Parameters.AddWithValue("@SQQty", decQty)
                cmdRemain.Parameters.AddWithValue("@SQStock", decStock)
                cmdRemain.Parameters.AddWithValue("@SQOrder", txtSONumber.Text)
                cmdRemain.Parameters.AddWithValue("@SQLine", CInt(Val(flxSales(r, 0))))
                cmdRemain.ExecuteNonQuery()

                ' With the accrual that moves the stock on the delivery advice, it leaves the line's
                ' bins (its issues, kept by the line's RowId).
                If intDAAccrualType = 0 AndAlso decStock <> 0 AndAlso CInt(Val(flxSales(r, 19))) <> PL_InvItemType.Service Then
                    oInvEntries.Add(CStr(flxSales(r, 1)), CStr(flxSales(r, 3)), decStock, r)
                    Dim intRowId As Integer = CInt(Val(flxSales(r, COL_ROWID)))
                    ' Bins are matched through the row's RowId column, not its position r, and
                    ' ToList takes a snapshot of the matches before the inserts run.
                    For Each oBin As Global.Palladium.DAL.InvBinExt In listInvBinExtRowId.Where(Function(b) b.intRowId = intRowId).ToList()
                        cmdBin.Parameters.Clear()
                        cmdBin.Parameters.AddWithValue("@SQDoc", strDoc)
                        cmdBin.Parameters.AddWithValue("@SQLine", r)
                        cmdBin.Parameters.AddWithValue("@SQBin", oBin.lngBinId)
                        cmdBin.Parameters.AddWithValue("@SQQty", oBin.decIssueQty)
                        cmdBin.ExecuteNonQuery()
                        ' A sales bin entry takes stock out of the bin with a negative quantity.
                        oInvEntries.AddBinEntries(oBin.strPartNumber, oBin.strLocName, -oBin.decIssueQty, r, oBin.lngBinId)
                    Next
                End If
            Next

            Dim lngJourID As Long = 0
            Dim lngTrackID As Long = 0
            ' Without any queued stock entry there is no journal or tracking, and both IDs stay 0
            ' on the header.
            If oInvEntries.EntriesCount > 0 Then
                oInvEntries.uCommitJournal(False, False)
                Dim oJournal As New clGLEntry(Trans, dtpDocDate.Value, strCurrency, decRate, False)
                With oJournal
                    .CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
                    .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Sales
                    .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
                    .CustVendGenInvID = txtCustNumber.Text
                    .EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
                    .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                    .Comment = txtCustNumber.Text & " - Delivery Advice"
                    .Source = strDoc
                End With
                Dim decTotal As Decimal = 0
                ' Each asset amount is added as its absolute value and summed. Example: entries of
                ' -40 and -60 add 40 and 60 to their asset accounts and 100 to the delivery advice
                ' account, so the journal balances.
                For i As Integer = 0 To oInvEntries.EntriesCount - 1
                    ' With non-integrated stock nothing is added, decTotal stays 0 and no journal
                    ' is committed, though the inventory tracking below still is.
                    If PL_NonIntegratedStock = False AndAlso oInvEntries(i).AmountAsset <> 0 Then
                        oJournal.AddEntry(oInvEntries(i).AssetAccount, Math.Abs(oInvEntries(i).AmountAsset), True, strDoc, intDocumentDepartment)
                        decTotal += Math.Abs(oInvEntries(i).AmountAsset)
                    End If
                Next
                If decTotal <> 0 Then
                    oJournal.AddEntry(oJournal.LinkedAccounts.DeliveryAdvice, decTotal, False, strDoc, intDocumentDepartment)
                    oJournal.uCommit(False, True, False, 0)
                    ' The journal number exists only after uCommit, which is why the header update
                    ' comes later.
                    lngJourID = oJournal.RETURNTransJournalNumber
                End If
                ' The tracking is committed with the journal number, or 0 when no journal was
                ' posted.
                oInvEntries.uCommitInvTrans(lngJourID, mEnums.PL_InvTrackingModuleTypes.Sale, strDoc, oJournal.Comment)
                lngTrackID = oInvEntries.InvTrackingID
            End If
            ' The header was inserted before these IDs existed, so they are filled in here, still
            ' inside the transaction.
            Dim cmdJour As New SqlClient.SqlCommand("UPDATE tblOrderDocDA SET lngJourID = @SQJour, lngInvTrackID = @SQTrack WHERE strOrdDADocID = @SQDoc", cn, Trans)
            cmdJour.Parameters.AddWithValue("@SQJour", lngJourID)
            cmdJour.Parameters.AddWithValue("@SQTrack", lngTrackID)
            cmdJour.Parameters.AddWithValue("@SQDoc", strDoc)
            cmdJour.ExecuteNonQuery()

            ' With no WHERE clause every row of tblLastIDs is set; if none exists, zero rows are
            ' affected and a first row is inserted instead.
            Dim cmdLastID As New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngDANumber = @SQNumber", cn, Trans)
            cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextDANumber)
            If cmdLastID.ExecuteNonQuery() = 0 Then
                cmdLastID.CommandText = "INSERT INTO tblLastIDs (lngDANumber) VALUES (@SQNumber)"
                cmdLastID.ExecuteNonQuery()
            End If
            ' Nothing written above becomes visible until this commit; blnPosted is set only after
            ' it succeeds.
            Trans.Commit()
            blnPosted = True
        Catch ex As Exception
            ' The rollback sits in its own Try so a failure there cannot replace the original
            ' exception shown to the user.
            Try
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Runs on success and on failure, so the connection opened at the start is always
                ' closed; an error while closing is swallowed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
