' Saves, reloads and posts the form's purchase documents. Orders and requisitions are written to
' tblOrderDocP/PDT by SaveOrder, and invoices and returns go through PostInvoice. PostInvoice
' writes the document, the stock movement, the journal, the vendor's open item and its balance in
' one SqlTransaction on the shared connection cn. Both savers take their number from
' TakeNextDocNumber and their shared values from AddHeaderParameters and AddLineParameters, which
' read the grid through StockQty and LineTotalExc. LoadDocument and LoadPI refill the grid through
' LoadDocumentLines and then lock the form; the Return command turns a loaded invoice back into an
' editable negative document.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    ''' <summary>
    ''' Shows a saved purchase order (PO-) or requisition (RQ-) from tblOrderDocP and its lines
    ''' from tblOrderDocPDT in the grid's positions the conversion loader fills (0 and 60 the line
    ''' number, 1 part, 2 description, 3 location, 4 buy quantity, 7 buy unit, 8 stock quantity,
    ''' 10 unit price, 12 tax code, 13 tax, 14 line total, 15 tax object, 17/18 stock quantity and
    ''' its remainder, 22 item type), then locks the form as posted. The freehand quote that
    ''' frmSalesQuote's Convert AP hands on (strSalesFQDocNumber) is taken onto a new document.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        ' A freehand quote handed on under strSalesFQDocNumber is routed to the conversion loader
        ' before any table is read, so it never reaches the "could not be found" check below.
        If blnSalesFreehandQuotes AndAlso DocNumber = strSalesFQDocNumber Then LoadFreehandQuoteForConversion(DocNumber) : Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Suppresses total recalculation while rows are filled cell by cell; the Finally block
            ' clears it again even when the document is missing or a read fails.
            blnDontCalcTotals = True
            ' Keeps only the grid's fixed header row so the document's lines replace whatever was
            ' shown.
            flxPurchases.Rows.Count = 1
            Dim cmdHead As New SqlCommand("SELECT * FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using rdr As SqlDataReader = cmdHead.ExecuteReader()
                If Not rdr.Read() Then Throw New InvalidUserOperationException("Document " & DocNumber & " could not be found.")
                ' intDocType 2 is a requisition; any other stored value loads as a purchase order,
                ' matching the 1 or 2 that SaveOrder writes.
                TransactionType = If(CInt(rdr("intDocType")) = 2, PurchaseType.Requisition, PurchaseType.PurchaseOrder)
                txtDocNumber.Text = CStr(rdr("strOrdPDocID"))
                txtVendNumber.Text = CStr(rdr("strVendName"))
                dtpDocDate.Value = CDate(rdr("dteJournalDate"))
                If Not IsDBNull(rdr("dteRequired")) Then dtpReqDate.Value = CDate(rdr("dteRequired"))
                txtReference.Text = CStr(If(IsDBNull(rdr("strReference")), "", rdr("strReference")))
                txtShipTo.Text = CStr(If(IsDBNull(rdr("strShipTo")), "", rdr("strShipTo")))
                txtNotes.Text = CStr(If(IsDBNull(rdr("strNotes")), "", rdr("strNotes")))
                txtVendorInfo.Text = CStr(If(IsDBNull(rdr("strBoughtFrom")), "", rdr("strBoughtFrom")))
                txtAddInfo.Text = CStr(If(IsDBNull(rdr("strAddInfo")), "", rdr("strAddInfo")))
                ' A missing rate loads as 1, the home-currency rate.
                nudExchange.Value = CDec(If(IsDBNull(rdr("decExchange")), 1D, rdr("decExchange")))
                If Not IsDBNull(rdr("strTerm")) Then cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(rdr("strTerm")))
                ' The totals are shown as stored on the header rather than recomputed from the
                ' lines.
                nudSubTotal.Value = CDec(rdr("decSubTotal"))
                nudVAT.Value = CDec(rdr("decVAT"))
                nudTotal.Value = CDec(rdr("decTotal"))
            End Using
            ' Runs after the header reader is disposed, because the line loader issues its own
            ' commands on the same connection.
            LoadDocumentLines("SELECT * FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber ORDER BY intLineNo", DocNumber)
            ' Marks the document as posted before locking, so the Return and Adjust paths see it
            ' as saved.
            blnPosted = True
            LockDownAfterRecord()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnDontCalcTotals = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows a posted supplier invoice (PI-) or return (DN-) from tblInvoiceDocP and its lines
    ''' from tblInvoiceDocPDT, as LoadDocument shows an order (and takes a freehand quote).
    ''' </summary>
    Friend Sub LoadPI(ByVal DocNumber As String)
        ' Same freehand-quote shortcut as LoadDocument, taken before the invoice tables are read.
        If blnSalesFreehandQuotes AndAlso DocNumber = strSalesFQDocNumber Then LoadFreehandQuoteForConversion(DocNumber) : Exit Sub
        Dim strFrom As String = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            blnDontCalcTotals = True
            flxPurchases.Rows.Count = 1
            Dim cmdHead As New SqlCommand("SELECT * FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using rdr As SqlDataReader = cmdHead.ExecuteReader()
                If Not rdr.Read() Then Throw New InvalidUserOperationException("Document " & DocNumber & " could not be found.")
                ' The type comes from the number's prefix, not from a header column: a "DN" number
                ' loads as a return and anything else as an invoice.
                TransactionType = If(DocNumber.StartsWith("DN"), PurchaseType.PurchaseReturns, PurchaseType.PurchaseInvoice)
                txtDocNumber.Text = CStr(rdr("strInvPDocID"))
                txtVendNumber.Text = CStr(rdr("strVendName"))
                dtpDocDate.Value = CDate(rdr("dteJournalDate"))
                txtVendInvNo.Text = CStr(If(IsDBNull(rdr("strVendInvNo")), "", rdr("strVendInvNo")))
                txtReference.Text = CStr(If(IsDBNull(rdr("strReference")), "", rdr("strReference")))
                txtShipTo.Text = CStr(If(IsDBNull(rdr("strShipTo")), "", rdr("strShipTo")))
                txtNotes.Text = CStr(If(IsDBNull(rdr("strNotes")), "", rdr("strNotes")))
                txtAddInfo.Text = CStr(If(IsDBNull(rdr("strAddInfo")), "", rdr("strAddInfo")))
                nudExchange.Value = CDec(If(IsDBNull(rdr("decExchange")), 1D, rdr("decExchange")))
                If Not IsDBNull(rdr("strTerm")) Then cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(rdr("strTerm")))
                nudSubTotal.Value = CDec(rdr("decSubTotal"))
                nudVAT.Value = CDec(rdr("decVAT"))
                nudTotal.Value = CDec(rdr("decTotal"))
                ' The source document number is kept for the GRV check below; a header without one
                ' leaves it empty.
                strFrom = CStr(If(IsDBNull(rdr("strOrdPDocID")), "", rdr("strOrdPDocID")))
            End Using
            LoadDocumentLines("SELECT * FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQDocNumber ORDER BY intLineNo", DocNumber)
            ' An invoice converted from a GRV (the header's strOrdPDocID) keeps the GRV on its lines
            ' (column 54), as the conversion set it, so a return issues from the GRV's bins.
            Dim cmdGRV As New SqlCommand("SELECT COUNT(*) FROM tblOrderDocPG WHERE strOrdPGDocID = @SQGRV", cn)
            cmdGRV.Parameters.AddWithValue("@SQGRV", strFrom)
            ' Only when the source number names an existing GRV are its lines tagged. For example,
            ' strFrom "GRV-17" with a tblOrderDocPG row gives every line column 54 = "GRV-17",
            ' which the Return command later reads from the first row.
            If CInt(cmdGRV.ExecuteScalar()) > 0 Then
                For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                    flxPurchases(intRow, 54) = strFrom
                Next
            End If
            blnPosted = True
            LockDownAfterRecord()
            ' Payment details are read last, once the document number and lines are in place.
            GetPaymentsDetails(DocNumber)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnDontCalcTotals = False
        End Try
    End Sub

    ''' <summary>Fills the grid from a line query of either document table.</summary>
    Private Sub LoadDocumentLines(ByVal SQL As String, ByVal DocNumber As String, ByVal ParamArray Extra() As SqlParameter)
        ' Every caller's query must use the @SQDocNumber parameter; any extra parameters are
        ' appended unchanged.
        Dim cmdLines As New SqlCommand(SQL, cn)
        cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
        cmdLines.Parameters.AddRange(Extra)
        Using rdr As SqlDataReader = cmdLines.ExecuteReader()
            While rdr.Read()
                Dim oRow As C1.Win.C1FlexGrid.Row = flxPurchases.Rows.Add()
                ' The line number goes into both column 0 and column 60, so each position can be
                ' read back as the stored line.
                oRow(0) = CInt(rdr("intLineNo"))
                oRow(60) = CInt(rdr("intLineNo"))
                oRow(1) = CStr(rdr("strPartNumber"))
                oRow(2) = CStr(If(IsDBNull(rdr("strPartDesc")), "", rdr("strPartDesc")))
                oRow(3) = CStr(If(IsDBNull(rdr("strLocation")), "", rdr("strLocation")))
                oRow(4) = CDec(rdr("decBuyQty"))
                oRow(8) = CDec(rdr("decStockQty"))
                oRow(17) = CDec(rdr("decStockQty"))
                oRow(10) = CDec(rdr("decEaIncTax"))
                oRow(13) = CDec(rdr("decLineTaxAmt"))
                ' Column 14 holds the tax-inclusive line total, rebuilt from the stored parts:
                ' 100.00 excluding tax plus 15.00 tax shows 115.00.
                oRow(14) = CDec(rdr("decLineTotExc")) + CDec(rdr("decLineTaxAmt"))
                oRow(22) = CInt(rdr("intType"))
                ' Optional columns are read only when the query returns them, so one loader serves
                ' both the order and the invoice line tables.
                If HasField(rdr, "strBuyUnit") AndAlso Not IsDBNull(rdr("strBuyUnit")) Then oRow(7) = CStr(rdr("strBuyUnit"))
                If HasField(rdr, "strStockUnit") AndAlso Not IsDBNull(rdr("strStockUnit")) Then oRow(9) = CStr(rdr("strStockUnit"))
                If HasField(rdr, "decBuyToStock") AndAlso Not IsDBNull(rdr("decBuyToStock")) Then oRow(16) = CDec(rdr("decBuyToStock"))
                If HasField(rdr, "decStockQtyRemain") Then oRow(18) = CDec(rdr("decStockQtyRemain"))
                If HasField(rdr, "strTaxCode") AndAlso Not IsDBNull(rdr("strTaxCode")) Then oRow(12) = CStr(rdr("strTaxCode"))
            End While
        End Using
        ' Tax objects are rebuilt only after the reader is disposed, because ReCalcuateTaxObject
        ' runs its own exemption query on cn. Rows without a tax code keep no tax object.
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            If Len(CStr(flxPurchases(intRow, 12))) > 0 Then ReCalcuateTaxObject(intRow, 1, 12, 15, 14, 13)
        Next
    End Sub

    ''' <summary>
    ''' Returns whether the reader has a column of that name, comparing names without regard to
    ''' case.
    ''' </summary>
    Private Shared Function HasField(ByVal rdr As SqlDataReader, ByVal Name As String) As Boolean
        For intField As Integer = 0 To rdr.FieldCount - 1
            If String.Compare(rdr.GetName(intField), Name, True) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Saves a new purchase order or requisition: the next number of its type (GetNextDocNumber,
    ''' its tblLastIDs counter moved on), the header in tblOrderDocP (intDocType 1 an order, 2 a
    ''' requisition) and the grid's lines in tblOrderDocPDT, all in one transaction.
    ''' </summary>
    Private Sub ProcessDocument(Optional ByVal blnIgnoreClearDocs As Boolean = False, Optional ByVal strCurrentDocNumber As String = "")
        ' Both optional parameters are ignored; a new order is always saved under a freshly taken
        ' number.
        SaveOrder(False)
    End Sub

    ''' <summary>Saves an adjusted order or requisition under its own number, its lines replaced.</summary>
    Private Sub ProcessDocumentAdjust()
        SaveOrder(True)
    End Sub

    ''' <summary>
    ''' Adjusting deletes the document's lines and header and reinserts them under the same number;
    ''' a new document takes the next number instead. Either way the whole save commits or rolls
    ''' back as one.
    ''' </summary>
    Private Sub SaveOrder(ByVal Adjusting As Boolean)
        Dim trn As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction()
            Dim strDocNumber As String = txtDocNumber.Text
            If Adjusting Then
                ' The lines are deleted before the header in one batch, inside the transaction, so
                ' a failed reinsert leaves the old document as it was.
                Dim cmdDel As New SqlCommand("DELETE FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber; DELETE FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber", cn, trn)
                cmdDel.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
                cmdDel.ExecuteNonQuery()
            Else
                ' The counter is advanced inside this transaction, so a rollback also undoes the
                ' increment.
                strDocNumber = TakeNextDocNumber(trn)
            End If
            ' New headers start uncleared, unprinted and uncopied; bitCleared is set only when
            ' invoicing takes every remaining quantity to zero.
            Dim cmdHead As New SqlCommand("INSERT INTO tblOrderDocP (bitCleared, strOrdPDocID, intDocType, strVendName, dteJournalDate, strReference, decTotal, bitIsForeign, decTotalF, strCurrency, intDept, decDiscPerc, dteSystemDate, strUserName, dteRequired, decSubTotal, decVAT, decExchange, strTerm, bitPrinted, strShipTo, bitSOCopyMulti, bitSOCopy, strNotes, strBoughtFrom, strAddInfo) VALUES (0, @SQDocNumber, @SQType, @SQVend, @SQDate, @SQRef, @SQTotal, @SQForeign, @SQTotalF, @SQCurrency, @SQDept, @SQDiscPerc, GETDATE(), @SQUser, @SQRequired, @SQSubTotal, @SQVAT, @SQExchange, @SQTerm, 0, @SQShipTo, 0, 0, @SQNotes, @SQBoughtFrom, @SQAddInfo)", cn, trn)
            With cmdHead.Parameters
                .AddWithValue("@SQDocNumber", strDocNumber)
                ' Stores 2 for a requisition and 1 for anything else, the values LoadDocument
                ' reads back.
                .AddWithValue("@SQType", If(TransactionType = PurchaseType.Requisition, 2, 1))
                .AddWithValue("@SQRequired", dtpReqDate.Value.Date)
                .AddWithValue("@SQBoughtFrom", txtVendorInfo.Text)
            End With
            AddHeaderParameters(cmdHead)
            cmdHead.ExecuteNonQuery()
            ' The document fields, foreign totals and the freehand quote it was taken from, which the
            ' order's loader reads back.
            Dim cmdFields As New SqlCommand("UPDATE tblOrderDocP SET decSubTotalF = @SQSubTotalF, decVATF = @SQVATF, strOrdFQDocID = @SQFQDoc, bitFQConvert = @SQFQConvert" & String.Concat(Enumerable.Range(1, 12).Select(Function(f) ", strField" & f & " = @SQField" & f)) & " WHERE strOrdPDocID = @SQDocNumber", cn, trn)
            cmdFields.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            ' The source freehand quote is stored only when this document came from one; otherwise
            ' the column is NULL.
            cmdFields.Parameters.AddWithValue("@SQFQDoc", If(blnSalesFreehandQuotes, CObj(strSalesFQDocNumber), DBNull.Value))
            cmdFields.Parameters.AddWithValue("@SQFQConvert", blnSalesFreehandQuotes)
            ' Foreign subtotal and tax copy the shown figures, which are in the vendor's currency;
            ' home-currency documents store 0.
            cmdFields.Parameters.AddWithValue("@SQSubTotalF", If(IsForeignDocument(), nudSubTotal.Value, 0D))
            cmdFields.Parameters.AddWithValue("@SQVATF", If(IsForeignDocument(), nudVAT.Value, 0D))
            For intField As Integer = 1 To 12
                ' Each value is read from the field box found by name anywhere on the form, so all
                ' twelve boxes cboField1 to cboField12 must exist.
                cmdFields.Parameters.AddWithValue("@SQField" & intField, Me.Controls.Find("cboField" & intField, True)(0).Text)
            Next
            cmdFields.ExecuteNonQuery()
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases(intRow, GridColumn.PartNumber))) = 0 Then Continue For
                ' Both remaining quantities start equal to the ordered buy and stock quantities;
                ' invoicing against the order reduces them later.
                Dim cmdLine As New SqlCommand("INSERT INTO tblOrderDocPDT (strPartNumber, strLocation, decStockQtyRemain, strOrdPDocID, decLineTotExc, decLineTaxAmt, decBuyQty, decBuyQtyRemain, decLineTotExcF, decLineTaxAmtF, intLineNo, bitDiscountTax, strPartDesc, decStockQty, strCurrency, strBuyUnit, decPriceEaExc, intType, decEaIncTax, strTaxCode, strStockUnit, decTotIncTax) VALUES (@SQPart, @SQLocation, @SQStockQty, @SQDocNumber, @SQTotExc, @SQTax, @SQBuyQty, @SQBuyQty, @SQTotExcF, @SQTaxF, @SQLine, 0, @SQDesc, @SQStockQty, @SQCurrency, @SQBuyUnit, @SQPriceExc, @SQType, @SQPrice, @SQTaxCode, @SQStockUnit, @SQTotInc)", cn, trn)
                cmdLine.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
                AddLineParameters(cmdLine, intRow)
                cmdLine.Parameters.AddWithValue("@SQBuyUnit", CStr(flxPurchases(intRow, GridColumn.Unit)))
                cmdLine.Parameters.AddWithValue("@SQTaxCode", CStr(flxPurchases(intRow, GridColumn.TaxCodes)))
                cmdLine.Parameters.AddWithValue("@SQStockUnit", CStr(flxPurchases(intRow, GridColumn.StockUnit)))
                cmdLine.Parameters.AddWithValue("@SQTotInc", CDec(flxPurchases(intRow, GridColumn.Total)))
                cmdLine.Parameters.AddWithValue("@SQTotExcF", If(IsForeignDocument(), LineTotalExc(intRow), 0D))
                ' Foreign line amounts are stored only for a foreign vendor; otherwise 0.
                cmdLine.Parameters.AddWithValue("@SQTaxF", If(IsForeignDocument(), CDec(flxPurchases(intRow, GridColumn.TaxAmount)), 0D))
                cmdLine.ExecuteNonQuery()
            Next
            trn.Commit()
            ' The number and posted flag change only after the commit, so a failed save leaves the
            ' form showing the old number.
            txtDocNumber.Text = strDocNumber
            blnPosted = True
        Catch ex As Exception
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            ' A failed save leaves the document unposted, so Record can be tried again.
            blnPosted = False
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Posts a supplier invoice (or a return, its lines negative): its number,
    ''' the header and lines in tblInvoiceDocP/PDT, the stock in through clInvEntry, the journal
    ''' (stock or expense and input tax against the payables control account) through
    ''' clGLEntry.uCommit, the vendor's open item in tblVendTrans and its balance due.
    ''' </summary>
    Private Sub ProcessPI()
        ' An empty order number marks an invoice or return that did not come from an order.
        PostInvoice(String.Empty)
    End Sub

    ''' <summary>
    ''' Posts an invoice converted from an order as ProcessPI does, and takes the invoiced
    ''' quantities off the order's remaining quantities, clearing the order when none remain.
    ''' An invoice converted from GRVs (blnConvertingGV) takes no stock in, as the receipt did:
    ''' its lines go against the GRV account and come off the GRVs' remaining quantities (the
    ''' GRV in column 54), each GRV cleared when none remain.
    ''' </summary>
    Private Sub ProcessPIConvert()
        ' strConvertingDocNumber names the order converted from; the GRV path uses it only for the
        ' header's reference.
        PostInvoice(strConvertingDocNumber)
    End Sub

    ''' <summary>
    ''' Every write below shares one transaction, from the number counter to the vendor balance, so
    ''' a failure at any step rolls back all of it.
    ''' </summary>
    Private Sub PostInvoice(ByVal OrderNumber As String)
        Dim trn As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction()
            Dim blnReturn As Boolean = (TransactionType = PurchaseType.PurchaseReturns)
            ' A return stores negative amounts on the vendor's open item and balance: -1 for a
            ' return, 1 for an invoice.
            Dim decSign As Decimal = If(blnReturn, -1D, 1D)
            Dim strDocNumber As String = TakeNextDocNumber(trn)
            Dim cLinked As New clLinkedAccounts(mSysVariables.dteCurrentYearBegan, trn)
            ' The department is the number at the start of the selected entry, read from its first
            ' four characters. For example, "12 Sales" gives 12; "- None -" at index 0, or
            ' departments switched off, gives 0.
            Dim intDepartment As Integer = If(cboDepartment.SelectedIndex <= 0 Or PL_DepartmentsEnabled = False, 0, CInt(Val(Mid(cboDepartment.Text, 1, 4))))

            Dim cmdHead As New SqlCommand("INSERT INTO tblInvoiceDocP (strInvPDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strVendName, strShipTo, strVendInvNo, decSubTotal, decVAT, decTotal, bitFromPO, strOrdPDocID, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, strCurrency, bitIsForeign, decSubTotalF, decVATF, decTotalF, decExchange, strTerm, intDept, decDiscPerc, strAddInfo, strReference) VALUES (@SQDocNumber, GETDATE(), @SQDate, @SQDate, @SQUser, @SQVend, @SQShipTo, @SQVendInvNo, @SQSubTotal, @SQVAT, @SQTotal, @SQFromPO, @SQOrder, 0, @SQNotes, 0, 0, @SQCurrency, @SQForeign, @SQSubTotalF, @SQVATF, @SQTotalF, @SQExchange, @SQTerm, @SQDept, @SQDiscPerc, @SQAddInfo, @SQRef)", cn, trn)
            With cmdHead.Parameters
                .AddWithValue("@SQDocNumber", strDocNumber)
                .AddWithValue("@SQVendInvNo", txtVendInvNo.Text)
                ' bitFromPO is set exactly when an order number is passed.
                .AddWithValue("@SQFromPO", OrderNumber.Length > 0)
                .AddWithValue("@SQOrder", OrderNumber)
                .AddWithValue("@SQSubTotalF", If(IsForeignDocument(), nudSubTotal.Value, 0D))
                .AddWithValue("@SQVATF", If(IsForeignDocument(), nudVAT.Value, 0D))
            End With
            AddHeaderParameters(cmdHead)
            cmdHead.ExecuteNonQuery()

            ' A return books its stock movement as a debit type and an invoice as a purchase, for
            ' the stock entries added per line below.
            Dim objInv As New clInvEntry(trn, clInvEntry.InvEntryType.Purchases, dtpDocDate.Value, If(blnReturn, clInvEntry.eTIMSStockType.Debit, clInvEntry.eTIMSStockType.Purchases))
            ' A foreign document's journal runs in the vendor's currency at the shown rate; any
            ' other uses the home currency at rate 1.
            Dim GL As New clGLEntry(trn, dtpDocDate.Value, If(IsForeignDocument(), strVendCurrencyCode, PL_HomeCurrencyCode), If(IsForeignDocument(), nudExchange.Value, 1D), False)
            GL.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Purchases
            GL.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
            GL.CustVendGenInvID = txtVendNumber.Text
            GL.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
            GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            GL.Comment = txtNotes.Text
            ' The journal's source is the newly taken invoice number.
            GL.Source = strDocNumber
            Dim strComment As String = If(blnReturn, "Purchase Return - ", "Purchase Invoice - ") & strDocNumber

            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases(intRow, GridColumn.PartNumber))) = 0 Then Continue For
                Dim cmdLine As New SqlCommand("INSERT INTO tblInvoiceDocPDT (strPartNumber, strInvPDocID, strPartDesc, decStockQty, decLineTotExc, intLineNo, strCurrency, decBuyQty, intType, strLocation, decPriceEaExc, bitDiscountTax, decEaIncTax, decLineDiscAmt, decLineTaxAmt, decTotIncTax, strTaxCode, strBuyUnit, strStockUnit, decBuyToStock) VALUES (@SQPart, @SQDocNumber, @SQDesc, @SQStockQty, @SQTotExc, @SQLine, @SQCurrency, @SQBuyQty, @SQType, @SQLocation, @SQPriceExc, 0, @SQPrice, 0, @SQTax, @SQTotInc, @SQTaxCode, @SQBuyUnit, @SQStockUnit, @SQBuyToStock)", cn, trn)
                cmdLine.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
                cmdLine.Parameters.AddWithValue("@SQTaxCode", CStr(flxPurchases(intRow, GridColumn.TaxCodes)))
                cmdLine.Parameters.AddWithValue("@SQBuyUnit", CStr(flxPurchases(intRow, GridColumn.Unit)))
                cmdLine.Parameters.AddWithValue("@SQStockUnit", CStr(flxPurchases(intRow, GridColumn.StockUnit)))
                ' Val keeps an empty or non-numeric conversion factor from failing and stores 0
                ' instead.
                cmdLine.Parameters.AddWithValue("@SQBuyToStock", CDec(Val(flxPurchases(intRow, GridColumn.BuyToStock))))
                AddLineParameters(cmdLine, intRow)
                cmdLine.Parameters.AddWithValue("@SQTotInc", CDec(flxPurchases(intRow, GridColumn.Total)))
                cmdLine.ExecuteNonQuery()

                ' The line's amount excluding tax, converted to home currency and rounded to
                ' cents. For example, 100.00 foreign at rate 18.5 gives 1850.00.
                Dim decHomeExc As Decimal = Math.Round(LineTotalExc(intRow) * If(IsForeignDocument(), nudExchange.Value, 1D), 2)
                ' A line converted from a GRV has already been received into stock. It posts to
                ' the GRV account and reduces the GRV's remaining quantities instead of adding
                ' stock.
                If blnConvertingGV Then
                    ' Amounts go in as absolute values and the side is set by blnReturn, so the
                    ' negative lines of a return post the same size on the opposite side.
                    GL.AddEntry(GL.LinkedAccounts.GRV, Math.Abs(decHomeExc), blnReturn, strComment, intDepartment)
                    ' The GRV is marked cleared once none of its lines has a buy quantity above
                    ' zero left. For example, 10 received and 4 invoiced leaves 6 and the GRV
                    ' stays open.
                    Dim cmdGRV As New SqlCommand("UPDATE tblOrderDocPGDT SET decBuyGRVQtyRemain = decBuyGRVQtyRemain - @SQBuyQty, decStockGRVQtyRemain = decStockGRVQtyRemain - @SQStockQty WHERE strOrdPGDocID = @SQGRV AND intLineNo = @SQLine; UPDATE tblOrderDocPG SET bitCleared = 1 WHERE strOrdPGDocID = @SQGRV AND NOT EXISTS (SELECT 1 FROM tblOrderDocPGDT WHERE strOrdPGDocID = @SQGRV AND decBuyGRVQtyRemain > 0)", cn, trn)
                    cmdGRV.Parameters.AddWithValue("@SQGRV", CStr(flxPurchases(intRow, 54)))
                    cmdGRV.Parameters.AddWithValue("@SQLine", CInt(flxPurchases(intRow, GridColumn.LineNumber)))
                    cmdGRV.Parameters.AddWithValue("@SQBuyQty", CDec(flxPurchases(intRow, GridColumn.UnitQty)))
                    cmdGRV.Parameters.AddWithValue("@SQStockQty", StockQty(intRow))
                    cmdGRV.ExecuteNonQuery()
                Else
                    ' Receives the line's stock at its location, valued at the home-currency
                    ' amount, for the stock journal built after the loop.
                    objInv.Add(CStr(flxPurchases(intRow, GridColumn.PartNumber)), CStr(flxPurchases(intRow, GridColumn.LocationID)), StockQty(intRow), intRow, True, decHomeExc, CDec(flxPurchases(intRow, GridColumn.UnitPrice)))
                    ' The bins the line's stock goes into (its receiving bin), kept with the invoice so a return issues them again.
                    For Each binRow In listInvBinExtRowId.Where(Function(x) x.intRowId = CInt(flxPurchases(intRow, GridColumn.LineNumber)) AndAlso x.strPartNumber = CStr(flxPurchases(intRow, GridColumn.PartNumber)))
                        Dim cmdBin As New SqlCommand("INSERT INTO tblInvoiceDocPDTBin (strInvPDocID, intLineNo, lngBinId, decQty) VALUES (@SQDocNumber, @SQLine, @SQBin, @SQQty)", cn, trn)
                        cmdBin.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
                        ' The stored line number is the grid row, the same value AddLineParameters
                        ' gives @SQLine.
                        cmdBin.Parameters.AddWithValue("@SQLine", intRow)
                        cmdBin.Parameters.AddWithValue("@SQBin", binRow.lngBinId)
                        ' Bin quantities are stored as positive numbers whatever the document's
                        ' sign.
                        cmdBin.Parameters.AddWithValue("@SQQty", Math.Abs(binRow.decIssueQty))
                        cmdBin.ExecuteNonQuery()
                    Next
                End If

                ' Each tax detail of the line posts to its own linked account, as an absolute
                ' amount on the same side as the line.
                Dim oTax As clTaxLine = TryCast(flxPurchases(intRow, GridColumn.TaxSummary), clTaxLine)
                If oTax IsNot Nothing Then
                    For intTax As Integer = 0 To oTax.Count - 1
                        GL.AddEntry(oTax.DetailLine(intTax).LinkedAccount, Math.Abs(oTax.DetailLine(intTax).ReturnTaxAmount), blnReturn, strComment, intDepartment)
                    Next
                End If

                ' Only invoices converted from an order reduce that order's remaining quantities;
                ' GRV conversions reduced the GRV's above.
                If OrderNumber.Length > 0 AndAlso Not blnConvertingGV Then
                    ' The row is matched on order, part and line number together, so a line whose
                    ' part was changed on the invoice matches no order row and reduces nothing.
                    Dim cmdRemain As New SqlCommand("UPDATE tblOrderDocPDT SET decBuyQtyRemain = decBuyQtyRemain - @SQBuyQty, decStockQtyRemain = decStockQtyRemain - @SQStockQty WHERE strOrdPDocID = @SQOrder AND strPartNumber = @SQPart AND intLineNo = @SQLine", cn, trn)
                    cmdRemain.Parameters.AddWithValue("@SQOrder", OrderNumber)
                    cmdRemain.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, GridColumn.PartNumber)))
                    cmdRemain.Parameters.AddWithValue("@SQLine", CInt(flxPurchases(intRow, GridColumn.LineNumber)))
                    cmdRemain.Parameters.AddWithValue("@SQBuyQty", CDec(flxPurchases(intRow, GridColumn.UnitQty)))
                    cmdRemain.Parameters.AddWithValue("@SQStockQty", StockQty(intRow))
                    cmdRemain.ExecuteNonQuery()
                End If
            Next
            ' Runs once after all lines. The order is cleared only when no line has a buy quantity
            ' above zero left, so a partly invoiced order stays open.
            If OrderNumber.Length > 0 AndAlso Not blnConvertingGV Then
                Dim cmdCleared As New SqlCommand("UPDATE tblOrderDocP SET bitCleared = 1 WHERE strOrdPDocID = @SQOrder AND NOT EXISTS (SELECT 1 FROM tblOrderDocPDT WHERE strOrdPDocID = @SQOrder AND decBuyQtyRemain > 0)", cn, trn)
                cmdCleared.Parameters.AddWithValue("@SQOrder", OrderNumber)
                cmdCleared.ExecuteNonQuery()
            End If

            ' The stock journal must be built before its entries are read into the ledger below.
            objInv.uCommitJournal(blnReturn, False)
            For i As Integer = 0 To objInv.EntriesCount - 1
                GL.AddEntry(objInv(i).RevenueAccount, objInv(i).AmountRevenue, objInv(i).AmountRevenueIsCredit, strComment, intDepartment)
                GL.AddEntry(objInv(i).ExpenseAccount, objInv(i).AmountExp, objInv(i).AmountExpIsCredit, strComment, intDepartment)
                GL.AddEntry(objInv(i).VarianceAccount, objInv(i).AmountVariance, objInv(i).AmountVarianceIsCredit, strComment, intDepartment)
                ' With non-integrated stock the asset side of each stock entry is left out of the
                ' ledger.
                If mSystemVariables.PL_NonIntegratedStock = False Then
                    GL.AddEntry(objInv(i).AssetAccount, objInv(i).AmountAsset, objInv(i).AmountAssetIsCredit, strComment, intDepartment)
                End If
            Next
            ' The payables side is the whole document total in home currency, rounded to cents; it
            ' sits on the side opposite to the lines and tax.
            Dim decHomeTotal As Decimal = Math.Round(nudTotal.Value * If(IsForeignDocument(), nudExchange.Value, 1D), 2)
            ' The last argument is the foreign amount, so a foreign vendor's control account also
            ' records the total in the vendor's currency.
            GL.AddEntry(cLinked.AP, Math.Abs(decHomeTotal), Not blnReturn, strComment, intDepartment, If(IsForeignDocument(), Math.Abs(nudTotal.Value), 0D))
            ' The journal has to be committed first, because its number is needed for the stock
            ' tracking and the header update that follow.
            GL.uCommit(False, False, False, 0)
            Dim lngJournal As Long = GL.RETURNTransJournalNumber
            objInv.uCommitInvTrans(lngJournal, PL_InvTrackingModuleTypes.Purchases, strDocNumber, txtNotes.Text)

            ' Ties the header to its journal and stock tracking entries; AllowProfitCenterAlloc
            ' later finds the journal through lngJourID.
            Dim cmdJournal As New SqlCommand("UPDATE tblInvoiceDocP SET lngJourID = @SQJournal, lngInvTrackID = @SQTrack WHERE strInvPDocID = @SQDocNumber", cn, trn)
            cmdJournal.Parameters.AddWithValue("@SQJournal", lngJournal)
            cmdJournal.Parameters.AddWithValue("@SQTrack", objInv.InvTrackingID)
            cmdJournal.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            cmdJournal.ExecuteNonQuery()

            ' The vendor's open item with its first movement (tblVendTransDT, what Payments sums as owing), and its balance due moved by the document's total.
            Dim lngVendTrID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans", cn, trn).ExecuteScalar())
            ' The open item and its first detail row are written together. The amount owing at
            ' that time starts equal to the full amount, and both due date and discount expiry are
            ' the journal date.
            Dim cmdVendTrans As New SqlCommand("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitDocReRated, decReRateCumltveValue, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) VALUES (@SQID, @SQVend, GETDATE(), @SQDate, @SQUser, @SQDocNumber, @SQVendInvNo, @SQOrder, @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, @SQExchange, 0, 0, 0, 0, 0, @SQDate, @SQDate); INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, lngVendPayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, decAmtOwingAtTimeF, bitIsForeign) VALUES (@SQDate, @SQID, NULL, @SQAmount, @SQDTType, @SQAmount, 0, @SQAmountF, @SQAmountF, @SQForeign)", cn, trn)
            With cmdVendTrans.Parameters
                .AddWithValue("@SQID", lngVendTrID)
                .AddWithValue("@SQVend", txtVendNumber.Text)
                .AddWithValue("@SQDate", dtpDocDate.Value.Date)
                .AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
                .AddWithValue("@SQDocNumber", strDocNumber)
                .AddWithValue("@SQVendInvNo", txtVendInvNo.Text)
                .AddWithValue("@SQOrder", OrderNumber)
                .AddWithValue("@SQType", If(blnReturn, CInt(mEnums.PL_VendTransType.Credit), CInt(mEnums.PL_VendTransType.tlcVendTrInvoice)))
                ' Returns store a negative amount: a return totalling 120.00 stores -120.00.
                .AddWithValue("@SQAmount", decSign * Math.Abs(decHomeTotal))
                .AddWithValue("@SQAmountF", If(IsForeignDocument(), decSign * Math.Abs(nudTotal.Value), 0D))
                .AddWithValue("@SQCurrency", If(IsForeignDocument(), strVendCurrencyCode, PL_HomeCurrencyCode))
                .AddWithValue("@SQForeign", IsForeignDocument())
                .AddWithValue("@SQExchange", If(IsForeignDocument(), nudExchange.Value, 1D))
                .AddWithValue("@SQDTType", CInt(mEnums.PL_VendTransDTType.Invoice))
            End With
            cmdVendTrans.ExecuteNonQuery()
            ' ISNULL starts an empty balance at zero. For example, a balance of 500.00 plus a
            ' -120.00 return leaves 380.00.
            Dim cmdBalance As New SqlCommand("UPDATE tblVendors SET decBalDue = ISNULL(decBalDue, 0) + @SQAmount, decBalDueF = ISNULL(decBalDueF, 0) + @SQAmountF WHERE strVendName = @SQVend", cn, trn)
            cmdBalance.Parameters.AddWithValue("@SQAmount", decSign * Math.Abs(decHomeTotal))
            cmdBalance.Parameters.AddWithValue("@SQAmountF", If(IsForeignDocument(), decSign * Math.Abs(nudTotal.Value), 0D))
            cmdBalance.Parameters.AddWithValue("@SQVend", txtVendNumber.Text)
            cmdBalance.ExecuteNonQuery()

            trn.Commit()
            ' As in SaveOrder, the new number and posted flag are shown only after a successful
            ' commit.
            txtDocNumber.Text = strDocNumber
            blnPosted = True
        Catch ex As Exception
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            blnPosted = False
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the next counter of the document's type inside the transaction (tblLastIDs, as the
    ''' form's opening reads it), stores it back as the last one used and returns its number.
    ''' </summary>
    Private Function TakeNextDocNumber(ByVal trn As SqlTransaction) As String
        ' Each document type has its own counter column; invoices and any unlisted type use the
        ' invoice counter.
        Dim strColumn As String
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder : strColumn = "lngPONumber"
            Case PurchaseType.Requisition : strColumn = "lngRQNumber"
            Case PurchaseType.PurchaseReturns : strColumn = "lngDNNumber"
            Case Else : strColumn = "lngPINumber"
        End Select
        ' The column name comes from the fixed cases above, not from user input. For example, a
        ' stored lngPONumber of 41 gives 42.
        Dim lngNumber As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(" & strColumn & "), 0) + 1 FROM tblLastIDs", cn, trn).ExecuteScalar())
        ' The new number is kept in the matching field for GetNextDocNumber to format.
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder : lngNextPONumber = lngNumber
            Case PurchaseType.Requisition : lngNextRQNumber = lngNumber
            Case PurchaseType.PurchaseReturns : lngNextDNNumber = lngNumber
            Case Else : lngNextPINumber = lngNumber
        End Select
        ' The UPDATE has no WHERE clause, so it writes the number to every row of tblLastIDs.
        Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNumber", cn, trn)
        cmdLastID.Parameters.AddWithValue("@SQNumber", lngNumber)
        cmdLastID.ExecuteNonQuery()
        Return GetNextDocNumber(0)
    End Function

    ''' <summary>
    ''' A document is foreign only when multicurrency is on, the vendor has a currency, and that
    ''' currency differs from home without regard to case.
    ''' </summary>
    Private Function IsForeignDocument() As Boolean
        Return PL_MulticurrencyEnabled AndAlso Len(strVendCurrencyCode) > 0 AndAlso StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
    End Function

    ''' <summary>The header values both document tables share.</summary>
    Private Sub AddHeaderParameters(ByVal cmd As SqlCommand)
        ' Callers must include every one of these parameter names in their SQL, because SqlCommand
        ' rejects a statement that names a parameter left unset.
        With cmd.Parameters
            .AddWithValue("@SQVend", txtVendNumber.Text)
            .AddWithValue("@SQDate", dtpDocDate.Value.Date)
            .AddWithValue("@SQRef", txtReference.Text)
            .AddWithValue("@SQTotal", nudTotal.Value)
            .AddWithValue("@SQForeign", IsForeignDocument())
            .AddWithValue("@SQTotalF", If(IsForeignDocument(), nudTotal.Value, 0D))
            .AddWithValue("@SQCurrency", If(IsForeignDocument(), strVendCurrencyCode, PL_HomeCurrencyCode))
            ' Unlike PostInvoice, this reads the department even when departments are switched
            ' off, as long as an entry past "- None -" is selected.
            .AddWithValue("@SQDept", If(cboDepartment.SelectedIndex <= 0, 0, CInt(Val(Mid(cboDepartment.Text, 1, 4)))))
            .AddWithValue("@SQDiscPerc", nudDiscountPerc.Value)
            .AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            .AddWithValue("@SQSubTotal", nudSubTotal.Value)
            .AddWithValue("@SQVAT", nudVAT.Value)
            .AddWithValue("@SQExchange", If(IsForeignDocument(), nudExchange.Value, 1D))
            .AddWithValue("@SQTerm", cboTerms.Text)
            .AddWithValue("@SQShipTo", txtShipTo.Text)
            .AddWithValue("@SQNotes", txtNotes.Text)
            .AddWithValue("@SQAddInfo", txtAddInfo.Text)
        End With
    End Sub

    ''' <summary>The line values both document tables share, read from the grid's row.</summary>
    Private Sub AddLineParameters(ByVal cmd As SqlCommand, ByVal intRow As Integer)
        Dim decBuyQty As Decimal = CDec(flxPurchases(intRow, GridColumn.UnitQty))
        With cmd.Parameters
            .AddWithValue("@SQPart", CStr(flxPurchases(intRow, GridColumn.PartNumber)))
            .AddWithValue("@SQDesc", CStr(flxPurchases(intRow, GridColumn.Description)))
            .AddWithValue("@SQLocation", CStr(flxPurchases(intRow, GridColumn.LocationID)))
            .AddWithValue("@SQBuyQty", decBuyQty)
            .AddWithValue("@SQStockQty", StockQty(intRow))
            .AddWithValue("@SQTotExc", LineTotalExc(intRow))
            .AddWithValue("@SQTax", CDec(flxPurchases(intRow, GridColumn.TaxAmount)))
            .AddWithValue("@SQLine", intRow)
            .AddWithValue("@SQCurrency", If(IsForeignDocument(), strVendCurrencyCode, PL_HomeCurrencyCode))
            ' The unit price excluding tax is the line total over the buy quantity, rounded to
            ' four places. For example, 150.00 over 4 gives 37.5; a zero quantity gives 0.
            .AddWithValue("@SQPriceExc", If(decBuyQty = 0, 0D, Math.Round(LineTotalExc(intRow) / decBuyQty, 4)))
            ' Val turns an empty item type into 0.
            .AddWithValue("@SQType", CInt(Val(flxPurchases(intRow, GridColumn.intType))))
            .AddWithValue("@SQPrice", CDec(flxPurchases(intRow, GridColumn.UnitPrice)))
        End With
    End Sub

    ''' <summary>A line's stock quantity (column 8), its buy quantity when none is set.</summary>
    Private Function StockQty(ByVal intRow As Integer) As Decimal
        ' Falls back to the buy quantity when no stock quantity is set. For example, a stock
        ' quantity of 0 with a buy quantity of 6 gives 6.
        Return If(CDec(Val(flxPurchases(intRow, GridColumn.StockQty))) = 0, CDec(flxPurchases(intRow, GridColumn.UnitQty)), CDec(flxPurchases(intRow, GridColumn.StockQty)))
    End Function

    ''' <summary>
    ''' A line's total without its tax, as CalcTotals sums the subtotal: its tax line's (column 15)
    ''' subtotal, else column 14.
    ''' </summary>
    Private Function LineTotalExc(ByVal intRow As Integer) As Decimal
        ' Uses the tax object's subtotal when the row has one; otherwise the row's total is taken
        ' as the amount excluding tax.
        Dim oTax As clTaxLine = TryCast(flxPurchases(intRow, GridColumn.TaxSummary), clTaxLine)
        Return If(oTax IsNot Nothing, oTax.ReturnSubTotal, CDec(flxPurchases(intRow, GridColumn.Total)))
    End Function

    ''' <summary>
    ''' The rate of the vendor's currency on or before the document date (tblCurrencyExc), 1 for
    ''' the home currency; the current rate stays when none is kept.
    ''' </summary>
    Private Sub LoadExchangeRate()
        ' A vendor without a currency leaves the shown rate untouched.
        If Len(strVendCurrencyCode) = 0 Then Exit Sub
        If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Takes the most recent rate dated on or before the document date. For example, rates
            ' on the 1st and the 15th with a document on the 10th give the 1st's rate.
            Dim cmdGetRate As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)
            cmdGetRate.Parameters.AddWithValue("@SQCurrency", strVendCurrencyCode)
            cmdGetRate.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Dim oRate As Object = cmdGetRate.ExecuteScalar()
            ' When no rate is kept, the current rate stays.
            If oRate IsNot Nothing AndAlso Not IsDBNull(oRate) Then nudExchange.Value = CDec(oRate)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' A saved document is shown read-only: its grid, vendor and record button are locked until
    ''' the user adjusts it or starts a new one.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        flxPurchases.AllowEditing = False
        txtVendNumber.ReadOnly = True
        btnRecord.Enabled = False
        btnAdjust.Enabled = True
        ' Only a posted invoice can be turned into a return.
        btnCredit.Enabled = (TransactionType = PurchaseType.PurchaseInvoice)
    End Sub


    ''' <summary>
    ''' Record (toolbar and File menu), which no handler started: files the document through
    ''' FileRecord, the button's Tag and blnRecordInProgress marking a record in progress (the
    ''' grid's edits read the Tag) so a second click is ignored, as the bulk request for
    ''' quotation's Record does.
    ''' </summary>
    Private Sub mnuFileRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Either the flag or the button's Tag blocks a second Record while one is running; the
        ' Finally block resets both, even when filing fails.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor
            FileRecord()
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    ''' <summary>
    ''' Return (toolbar) and Edit > Reverse Document, which no handler started: the posted supplier
    ''' invoice on the form becomes its return (the next DN- number), each line's quantities,
    ''' amount and tax turned negative (a return's total is below zero) and the bins it came into
    ''' to be issued again (PrepareBinForAdjust), the form opened for recording as Adjust opens it.
    ''' </summary>
    Private Sub mnuEditCredit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditCredit.Click, btnCredit.Click
        ' Only a posted supplier invoice can be reversed; any other document leaves the form
        ' unchanged.
        If Not blnPosted OrElse TransactionType <> PurchaseType.PurchaseInvoice Then Exit Sub
        Dim strInvoice As String = txtDocNumber.Text
        ' Clears every conversion mode, so the return is saved as a fresh document and updates no
        ' order or GRV.
        blnConvertingPO = False : blnConvertingRQ = False : blnConvertingGV = False : blnMultiplePORQ = False : blnMultipleGRV = False
        blnCreditBtnSelected = True
        TransactionType = PurchaseType.PurchaseReturns
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            If Len(CStr(flxPurchases(intRow, GridColumn.PartNumber))) = 0 Then Continue For
            ' The buy, stock and remaining quantities, tax and total are all forced negative with
            ' -Abs, so running this on an already negative line keeps it negative.
            For Each intCol As Integer In {4, 8, 17, 13, 14}
                flxPurchases(intRow, intCol) = -Math.Abs(CDec(Val(flxPurchases(intRow, intCol))))
            Next
            ' The tax object is rebuilt from the negated line total, so the tax details and the
            ' later LineTotalExc follow the new sign.
            ReCalcuateTaxObject(intRow, 1, 12, 15, 14, 13)
        Next
        ' The lines of an invoice converted from a GRV leave the bins the GRV received them into.
        Dim strGRV As String = If(flxPurchases.Rows.Count > 1, CStr(flxPurchases(1, 54)), "")
        If Len(strGRV) > 0 Then PrepareBinForAdjust(strGRV, "GRV") Else PrepareBinForAdjust(strInvoice, "PI")
        ' The return gets the next DN number for display; PostInvoice takes the number again from
        ' the counter when it posts.
        txtDocNumber.Text = GetNextDocNumber()
        ' The vendor's invoice number is cleared and opened for entry, because the return needs
        ' its own.
        txtVendInvNo.Text = ""
        txtVendInvNo.ReadOnly = False
        blnPosted = False
        flxPurchases.AllowEditing = True
        btnRecord.Enabled = True
        btnAdjust.Enabled = False
        btnCredit.Enabled = False
        ' Totals are recalculated so the header shows the negative figures.
        CalcTotals()
    End Sub

    ''' <summary>
    ''' The optional line fields dialog over the lines that hold an item (dialog columns 2 to 13,
    ''' the grid's line fields 29 to 40), as frmSales' OptionalFields: in mandatory mode it opens
    ''' only when a required field is empty; OK writes the fields back to the lines. Returns the
    ''' dialog's result, or None when it did not open.
    ''' </summary>
    Private Function OptionalFields(Optional ByVal blnMandatory As Boolean = False) As DialogResult
        ' Collects the grid rows that hold an item; dialog row r maps back to grid row lstRows(r -
        ' 1).
        Dim lstRows As New List(Of Integer)
        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            If Len(CStr(flxPurchases(i, GridColumn.PartNumber))) > 0 Then lstRows.Add(i)
        Next
        ' With no item lines the dialog never opens and None is returned.
        If lstRows.Count = 0 Then Return DialogResult.None

        Dim OptDialog As New frmOptDocLines(frmOptDocLines.LoadType.Purchases, blnMandatory)
        For Each i As Integer In lstRows
            With OptDialog.flxOptional.Rows.Add
                .Item(1) = CStr(flxPurchases(i, GridColumn.PartNumber))
                For c As Integer = 0 To 11
                    ' The twelve line fields are consecutive grid columns starting at LineField1,
                    ' matching dialog columns 2 to 13.
                    .Item(c + 2) = CStr(flxPurchases(i, GridColumn.LineField1 + c))
                Next
            End With
        Next
        ' In mandatory mode the dialog stays closed when every required field is already filled.
        If blnMandatory AndAlso OptDialog.GoodToGo Then Return DialogResult.None

        Dim result As DialogResult = OptDialog.ShowDialog(Me)
        If result = DialogResult.OK Then
            ' Written back by position. For example, items on grid rows 1 and 3 fill dialog rows 1
            ' and 2, which go back to rows 1 and 3.
            For r As Integer = 1 To OptDialog.flxOptional.Rows.Count - 1
                For c As Integer = 0 To 11
                    ' An empty dialog cell is written back as an empty string.
                    flxPurchases(lstRows(r - 1), GridColumn.LineField1 + c) = If(OptDialog.flxOptional(r, c + 2) Is Nothing, "", CStr(OptDialog.flxOptional(r, c + 2)))
                Next
            Next
        End If
        Return result
    End Function

End Class
End Namespace
