' Numbers, records and reloads the form's sales documents. ProcessInvoice writes an invoice or
' credit note with its lines, stock movement, journal, customer transaction and, for an immediate
' tender, a receipt. ProcessDocument writes an order, quote or credit request with its lines only.
' Both first set the form's counter field from tblLastIDs inside their transaction and then call
' GetNextDocNumber(0), so the number and the counter update commit or roll back together.
' LoadRecordedDocument, reached through LoadInv, LoadDocument and LoadFreehandQuoteForConversion,
' fills the header controls and item grid from the stored tables and rebuilds each row's tax line.
' All of them share the form's connection cn, opening it when it is not open.
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    ''' <summary>
    ''' The number the form's document takes: its type's prefix (IN-, SO-, QU-, CR-, CN-), the
    ''' user's own prefix for that type with a dash when set, and the next counter read from
    ''' tblLastIDs (lngNext… + AddIncrement) padded to nine digits, as frmSalesQuote and the
    ''' delivery advice number theirs. For example, counter 42 gives "IN-000000042".
    ''' AddIncrement changes the counter permanently.
    ''' </summary>
    Friend Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strType As String
        Dim strUserPrefix As String
        Dim lngNumber As Long
        ' Case Else takes every type not listed, so an invoice, and any type other than the four
        ' named, is numbered from the invoice counter with IN-.
        Select Case TransactionType
            Case SalesType.SalesOrder
                lngNextSONumber += AddIncrement
                ' The writers set this counter field from tblLastIDs just before calling with 0,
                ' so the number shown is the value reserved in their transaction rather than one
                ' read when the form opened.
                lngNumber = lngNextSONumber
                strType = "SO-"
                strUserPrefix = PL_oCurrentUser.SONumber
            Case SalesType.Quote
                lngNextQuoteNumber += AddIncrement
                lngNumber = lngNextQuoteNumber
                strType = "QU-"
                strUserPrefix = PL_oCurrentUser.QuoteNumber
            Case SalesType.CreditRequest
                lngNextCRNumber += AddIncrement
                lngNumber = lngNextCRNumber
                strType = "CR-"
                strUserPrefix = PL_oCurrentUser.CRNumber
            Case SalesType.CreditNote
                lngNextCNNumber += AddIncrement
                lngNumber = lngNextCNNumber
                strType = "CN-"
                strUserPrefix = PL_oCurrentUser.CNNumber
            Case Else
                lngNextInvoiceNumber += AddIncrement
                lngNumber = lngNextInvoiceNumber
                strType = "IN-"
                strUserPrefix = PL_oCurrentUser.InvNumber
        End Select

        Dim strNextDoc As String = ""
        ' Pads with zeros until the digits total nine: counter 1234 has four digits, so the loop
        ' runs five times and gives "000001234". A counter of nine or more digits makes the range
        ' empty, so no zeros are added and nothing is cut off.
        For intCount As Integer = 1 To 9 - Len(CStr(lngNumber))
            strNextDoc = strNextDoc & "0"
        Next intCount
        ' The user's prefix sits between the type and the padded digits: prefix "X1" and counter 7
        ' on a sales order give "SO-X1-000000007". An empty prefix adds neither the prefix nor the
        ' dash.
        If Len(strUserPrefix) > 0 Then
            strNextDoc = strUserPrefix & "-" & strNextDoc
        End If
        ' Concatenation turns the Long counter into its digits, so the result is always text with
        ' the type prefix first.
        Return strType & strNextDoc & lngNumber
    End Function

    ''' <summary>
    ''' The number of a receipt taken with the document: "RC-", the user's RC prefix with a dash
    ''' when set, and lngNextRCNumber + AddIncrement padded to nine digits (as the bank manager
    ''' numbers its receipts). AddIncrement changes the counter permanently.
    ''' </summary>
    Private Function GetNextDocNumberReceipts(Optional ByVal AddIncrement As Long = 0) As String
        lngNextRCNumber += AddIncrement
        Dim strSuf As String = ""
        ' Same nine-digit padding as GetNextDocNumber: counter 305 gives six zeros and
        ' "000000305", then "RC-" is placed in front.
        For intCounter As Integer = 1 To 9 - Len(CStr(lngNextRCNumber))
            strSuf = strSuf & "0"
        Next
        ' With a user receipt prefix such as "X1", counter 305 gives "RC-X1-000000305".
        If Len(PL_oCurrentUser.RCNumber) > 0 Then
            strSuf = PL_oCurrentUser.RCNumber & "-" & strSuf
        End If
        Return "RC-" & strSuf & lngNextRCNumber
    End Function
    ''' <summary>
    ''' Records the invoice or credit note on the form in one transaction: its number (the next
    ''' from tblLastIDs, which moves on, unless the document keeps strCurrentDocNumber or a
    ''' reserved number), the header (tblInvoiceDoc) and lines (tblInvoiceDocDT) from the form and
    ''' the item grid, each line's stock and cost through clInvEntry (Sales: stock out for an
    ''' invoice, back in for a credit note's negative quantities), the journal through clGLEntry
    ''' (each line's revenue, cost of sales and stock accounts as clInvEntry gives them, each tax
    ''' line's linked account for its tax, the customer's receivable account for the balance), the
    ''' stock tracking rows on that journal, and the customer's transaction with its balance. The
    ''' header keeps the chosen tender (strPaidBy) and, off account, its ledger account (intAccount).
    ''' An invoice paid with a tender that is not on account is receipted in the same transaction,
    ''' as the payment-plan deposits are: a receipts journal (the tender's account debited, the
    ''' receivable credited) and ProcessReceipt, so the customer owes nothing for it. On
    ''' success the form shows the document as posted (blnPosted); on a failure nothing is written
    ''' and the error is shown.
    ''' </summary>
    ''' <summary>
    ''' Posts an invoice converted from a delivery advice as ProcessInvoice does. Where the
    ''' company's accrual moves the stock on the delivery advice, the lines that came from it
    ''' (BitDAToSI) move no stock again: their revenue goes to the item's revenue account.
    ''' </summary>
    Private Sub ProcessInvoiceConvert()
        ' The flag is True only when intDAAccrualType equals the accrual value that moves stock on
        ' the delivery advice. An empty number makes ProcessInvoice take a fixed or new number, as
        ' for any new invoice.
        ProcessInvoice("", intDAAccrualType = DEImportExport.DA_Accrual_STOCKQTY)
    End Sub
    ''' <summary>Posts an invoice converted from a requisition, as ProcessInvoice does.</summary>
    Private Sub ProcessInvoiceConvertReq()
        ' The flag is left at its default of False, so every line with a stock quantity goes
        ' through clInvEntry, as on a plain invoice.
        ProcessInvoice("")
    End Sub
    ''' <summary>
    ''' Marks the credit request just recorded by ProcessDocument as a repair (tblOrderDoc.bitIsRepair).
    ''' </summary>
    Private Sub SaveSO()
        ' Runs on the form's connection with no transaction and does not close it. It reads
        ' txtDocNumber, so it only marks the right credit request after ProcessDocument has
        ' written the recorded number there.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdRepair As New SqlClient.SqlCommand("UPDATE tblOrderDoc SET bitIsRepair = 1 WHERE strOrdDocID = @SQDoc", cn)
        cmdRepair.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
        cmdRepair.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' A non-empty strCurrentDocNumber is used as the number without touching tblLastIDs. Every
    ''' write from the number to the customer's balance runs on the single transaction Trans, so an
    ''' exception at any step rolls back the counter, header, lines, stock and journals together.
    ''' </summary>
    Private Sub ProcessInvoice(ByVal strCurrentDocNumber As String, Optional ByVal blnDAStockMoved As Boolean = False)
        ' Only a credit note counts as a credit; every other type records as an invoice in the
        ' same tables, with IN- numbering.
        Dim blnCredit As Boolean = (TransactionType = SalesType.CreditNote)
        Dim Trans As SqlClient.SqlTransaction = Nothing
        Try
            ' Checked before the connection opens, so a missing customer leaves the database
            ' untouched.
            If Len(txtCustNumber.Text) = 0 Then Throw New InvalidUserOperationException("Select a customer before recording.")
            ' Runs before the transaction starts, so whatever it sets about the chosen payment is
            ' in place before blnOnAccount and txtAcctNumber are read for the header account and
            ' the receipt.
            GetPaymentMethodDetails()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Each command below is given Trans; SqlClient refuses to run a command on cn without
            ' it while this transaction is open.
            Trans = cn.BeginTransaction()

            'Number
            Dim strDocNumber As String
            ' The number comes from one of three sources in order: a number passed in, the form's
            ' own number when blnFixDocNumber is set, otherwise the next counter of the document's
            ' kind.
            If Len(strCurrentDocNumber) > 0 Then
                strDocNumber = strCurrentDocNumber
            ElseIf blnFixDocNumber Then
                strDocNumber = txtDocNumber.Text
                ' A header with the same number that is flagged reserved is deleted first, so the
                ' header inserted below takes its place; headers not flagged reserved are not
                ' touched.
                Dim cmdReserved As New SqlClient.SqlCommand("DELETE FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc AND bitReserved = 1", cn, Trans)
                cmdReserved.Parameters.AddWithValue("@SQDoc", strDocNumber)
                cmdReserved.ExecuteNonQuery()
            Else
                ' Credit notes and invoices keep separate counters in tblLastIDs, and the column
                ' is one of these two fixed names.
                Dim strColumn As String = If(blnCredit, "lngCNNumber", "lngInvNumber")
                ' MAX + 1 reads the highest value in the column and gives 1 when the table is
                ' empty or the column is null: a stored 41 gives 42.
                Dim lngNumber As Long = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(" & strColumn & "), 0) + 1 FROM tblLastIDs", cn, Trans).ExecuteScalar())
                ' Only the matching form field is set, so GetNextDocNumber(0) formats this value
                ' and not one read earlier.
                If blnCredit Then lngNextCNNumber = lngNumber Else lngNextInvoiceNumber = lngNumber
                strDocNumber = GetNextDocNumber(0)
                ' Stores the number just used; the UPDATE has no WHERE, so every row of tblLastIDs
                ' takes it.
                Dim cmdLastID As New SqlClient.SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNumber", cn, Trans)
                cmdLastID.Parameters.AddWithValue("@SQNumber", lngNumber)
                ' No row updated means tblLastIDs is empty, so a first row is inserted holding
                ' this counter.
                If cmdLastID.ExecuteNonQuery() = 0 Then
                    cmdLastID.CommandText = "INSERT INTO tblLastIDs (" & strColumn & ") VALUES (@SQNumber)"
                    cmdLastID.ExecuteNonQuery()
                End If
            End If
            ' The form shows the number from here on; a later rollback does not put back the
            ' previous text.
            txtDocNumber.Text = strDocNumber

            Dim intDept As Integer = 0
            ' The department is the text before the first space of the department combo: "12
            ' Sales" gives 12. Text whose first word is not numeric, or departments turned off,
            ' leaves 0.
            If PL_DepartmentsEnabled AndAlso IsNumeric(Split(cboDepartment.Text, " ")(0)) Then intDept = CInt(Split(cboDepartment.Text, " ")(0))
            ' The customer is foreign only when multicurrency is on and its currency is not the home one.
            Dim blnIsForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            ' A home-currency document uses rate 1, so its amounts are stored as entered.
            Dim strCurrency As String = If(blnIsForeign, strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode)
            ' A foreign document multiplies the form's amounts by the exchange rate: a total of
            ' 100.00 at rate 14.5 stores 1450.00 in decTotal and 100.00 in decTotalF.
            Dim decRate As Decimal = If(blnIsForeign, nudExchange.Value, 1D)

            'Header
            Dim cmdHead As New SqlClient.SqlCommand("INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, " &
                "decSubTotal, decVAT, decTotal, bitFromSO, strOrdDocID, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, intPaidBy, intAccount, strPaidBy, strSalesName, strAddInfo, bitReserved, strCurrency, bitIsForeign, " &
                "decSubTotalF, decVATF, decTotalF, decExchange, strTerm, intDept, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, " &
                "dteField13, dteField14, decDiscPerc, decDiscAmt, decDiscAmtF, strCNReasonCode, bitBookmark) VALUES (@SQDoc, 0, GETDATE(), @SQDate, @SQReq, @SQUser, @SQCust, @SQSoldTo, @SQShipTo, @SQRef, " &
                "@SQSub, @SQVAT, @SQTotal, @SQFromSO, @SQOrd, 0, @SQNotes, 0, 0, 0, @SQAccount, @SQPaidBy, @SQSales, @SQAddInfo, 0, @SQCurrency, @SQForeign, " &
                "@SQSubF, @SQVATF, @SQTotalF, @SQExchange, @SQTerm, @SQDept, @SQF1, @SQF2, @SQF3, @SQF4, @SQF5, @SQF6, @SQF7, @SQF8, @SQF9, @SQF10, @SQF11, @SQF12, " &
                "@SQF13, @SQF14, @SQDiscPerc, @SQDiscAmt, @SQDiscAmtF, @SQCNReason, @SQBookmark)", cn, Trans)
            ' Base-currency columns take the form amount times decRate, rounded to two places; the
            ' F columns take the unconverted form amount only on a foreign document and 0
            ' otherwise.
            With cmdHead.Parameters
                .AddWithValue("@SQDoc", strDocNumber)
                .AddWithValue("@SQDate", dtpDocDate.Value)
                .AddWithValue("@SQReq", dtpReqDate.Value)
                .AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                .AddWithValue("@SQCust", txtCustNumber.Text)
                .AddWithValue("@SQSoldTo", txtCustomerInfo.Text)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQRef", txtReference.Text)
                .AddWithValue("@SQSub", Math.Round(nudSubTotal.Value * decRate, 2))
                .AddWithValue("@SQVAT", Math.Round(nudVAT.Value * decRate, 2))
                .AddWithValue("@SQTotal", Math.Round(nudTotal.Value * decRate, 2))
                .AddWithValue("@SQFromSO", blnSoToInvoice)
                ' The sales order number is stored only when the invoice comes from a sales order;
                ' otherwise the column gets NULL.
                .AddWithValue("@SQOrd", If(blnSoToInvoice, CObj(strExistingSoNumber), DBNull.Value))
                .AddWithValue("@SQNotes", txtNotes.Text)
                ' On account the header keeps NULL; for any other tender the ledger account number
                ' is looked up from txtAcctNumber.
                .AddWithValue("@SQAccount", If(blnOnAccount, DBNull.Value, CObj(mSysFunctions.GetAccountNumber(txtAcctNumber.Text))))
                .AddWithValue("@SQPaidBy", cboPayment.Text)
                ' With no sales person selected an empty string is stored rather than NULL.
                .AddWithValue("@SQSales", If(cboSalesPerson.SelectedItem Is Nothing, "", CStr(cboSalesPerson.SelectedItem)))
                .AddWithValue("@SQAddInfo", txtAddInfo.Text)
                .AddWithValue("@SQCurrency", strCurrency)
                .AddWithValue("@SQForeign", blnIsForeign)
                .AddWithValue("@SQSubF", If(blnIsForeign, nudSubTotal.Value, 0D))
                .AddWithValue("@SQVATF", If(blnIsForeign, nudVAT.Value, 0D))
                .AddWithValue("@SQTotalF", If(blnIsForeign, nudTotal.Value, 0D))
                .AddWithValue("@SQExchange", decRate)
                .AddWithValue("@SQTerm", cboTerms.Text)
                .AddWithValue("@SQDept", intDept)
                ' The twelve free-field combos map in order to @SQF1 to @SQF12, matching strField1
                ' to strField12 in the column list.
                Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
                For i As Integer = 0 To 11
                    .AddWithValue("@SQF" & (i + 1), cboFields(i).Text)
                Next
                .AddWithValue("@SQF13", dtpField13.Value)
                .AddWithValue("@SQF14", dtpField14.Value)
                .AddWithValue("@SQDiscPerc", nudDiscountPerc.Value)
                .AddWithValue("@SQDiscAmt", Math.Round(nudDiscount.Value * decRate, 2))
                .AddWithValue("@SQDiscAmtF", If(blnIsForeign, nudDiscount.Value, 0D))
                ' Only a credit note stores a reason code; an invoice stores NULL.
                .AddWithValue("@SQCNReason", If(blnCredit, CObj(cboCNReason.Text), DBNull.Value))
                .AddWithValue("@SQBookmark", chkBookmark.Checked)
            End With
            ' The header goes in before the lines with lngJourID 0; the journal and tracking ids
            ' are filled in once the journal is committed.
            cmdHead.ExecuteNonQuery()

            'Lines, stock and the journal
            Dim oInvEntries As New clInvEntry(Trans, clInvEntry.InvEntryType.Sales, dtpDocDate.Value, If(blnCredit, clInvEntry.eTIMSStockType.Credit, clInvEntry.eTIMSStockType.Sales))
            ' The sales journal uses the document's currency and rate; its entries are added only
            ' after every grid row has been read.
            Dim oJournal As New clGLEntry(Trans, dtpDocDate.Value, strCurrency, decRate, False)
            With oJournal
                .CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
                .EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
                .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
                .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Sales
                .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                .CustVendGenInvID = txtCustNumber.Text
                ' This comment is also the one passed to uCommitInvTrans for the stock tracking
                ' rows.
                .Comment = txtCustNumber.Text & " - " & If(blnCredit, "Credit Note", "Invoice")
                .Source = strDocNumber
            End With
            ' One command serves every row; its parameters are cleared at the top of each pass so
            ' names are not added twice.
            Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO tblInvoiceDocDT (strPartNumber, strInvDocID, intLineNo, bitDiscountTax, strPartExtendedDesc, decStockQty, strLocation, strPartDesc, decLineTotInc, strTaxCode, " &
                "bitDelCost, decQty, decLineTotExc, decCOGS, intType, strSalesName, decLineTaxAmt, strCurrency, decPriceEaExc, strUnit, decPriceEaInc, decLineDiscAmt, bitIsForeign, " &
                "decPriceEaExcF, decLineDiscAmtF, decLineTaxAmtF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, " &
                "strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineTotExcF, strStockUnit, strOrdDADocID, intDALineNo) " &
                "VALUES (@SQPart, @SQDoc, @SQLine, 0, @SQExtDesc, @SQStockQty, @SQLoc, @SQDesc, @SQTotInc, @SQTaxCode, 0, @SQQty, @SQTotExc, 0, @SQType, @SQSales, @SQTax, @SQCurrency, @SQPriceExc, @SQUnit, @SQPriceInc, @SQDiscAmt, @SQForeign, " &
                "@SQPriceExcF, @SQDiscAmtF, @SQTaxF, @SQTotIncF, @SQI1, @SQI2, @SQI3, @SQI4, @SQI5, @SQI6, @SQL1, @SQL2, @SQL3, @SQL4, @SQL5, @SQL6, @SQL7, @SQL8, @SQL9, @SQL10, @SQL11, @SQL12, @SQTotExcF, @SQStockUnit, @SQDA, @SQDALine)", cn, Trans)
            ' Sums amounts per ledger account: tax by each tax detail's linked account and, for
            ' delivery advice lines whose stock already moved, revenue by the item's revenue
            ' account. Two lines taxing 15.00 and 7.50 to one account give a single entry of
            ' 22.50.
            Dim dicTax As New Dictionary(Of String, Decimal)
            Dim intLine As Integer = 0
            For r As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(r, COL_PARTNO))) = 0 Then Continue For
                intLine += 1
                ' Val reads leading numeric text and gives 0 for a blank or non-numeric cell, so
                ' these reads do not throw.
                Dim decQty As Decimal = CDec(Val(flxSales(r, COL_QTY)))
                ' The line's amount (column 13) is before tax, as CalcTotals adds it to the subtotal.
                Dim decTotExc As Decimal = CDec(Val(flxSales(r, COL_TOT_EXCL)))
                Dim decTax As Decimal = CDec(Val(flxSales(r, COL_TAX_AMT)))
                ' decLineTotInc holds the line amount (column 13) as every loader reads it back into that column.
                Dim decTotInc As Decimal = decTotExc
                ' The stock quantity falls back to the document quantity when the stock column is
                ' not numeric, such as an empty cell.
                Dim decStockQty As Decimal = If(IsNumeric(flxSales(r, COL_DOC_QTY)), CDec(flxSales(r, COL_DOC_QTY)), decQty)
                cmdLine.Parameters.Clear()
                With cmdLine.Parameters
                    .AddWithValue("@SQPart", CStr(flxSales(r, COL_PARTNO)))
                    .AddWithValue("@SQDoc", strDocNumber)
                    .AddWithValue("@SQLine", intLine)
                    .AddWithValue("@SQExtDesc", CStr(flxSales(r, SalesGridCols.ExtendedDescription)))
                    .AddWithValue("@SQStockQty", decStockQty)
                    .AddWithValue("@SQLoc", CStr(flxSales(r, COL_STORAGE_BIN)))
                    .AddWithValue("@SQDesc", CStr(flxSales(r, COL_DESC)))
                    .AddWithValue("@SQTotInc", Math.Round(decTotInc * decRate, 2))
                    .AddWithValue("@SQTaxCode", CStr(flxSales(r, COL_TAX_CODE)))
                    .AddWithValue("@SQQty", decQty)
                    .AddWithValue("@SQTotExc", Math.Round(decTotExc * decRate, 2))
                    .AddWithValue("@SQType", CInt(Val(flxSales(r, COL_TYPE))))
                    .AddWithValue("@SQSales", CStr(flxSales(r, COL_SALES_PERSON)))
                    .AddWithValue("@SQTax", Math.Round(decTax * decRate, 2))
                    .AddWithValue("@SQCurrency", strCurrency)
                    ' The price excluding tax comes from the line amount, not the price column:
                    ' 90.00 over 4 units at rate 1 gives 22.5. A zero quantity stores 0 instead of
                    ' dividing.
                    .AddWithValue("@SQPriceExc", If(decQty = 0, 0D, Math.Round(decTotExc * decRate / decQty, 4)))
                    .AddWithValue("@SQUnit", CStr(flxSales(r, COL_UNIT)))
                    ' The price column is stored as the inclusive price, converted by the rate and
                    ' rounded to four places.
                    .AddWithValue("@SQPriceInc", Math.Round(CDec(Val(flxSales(r, COL_SEL_PRICE))) * decRate, 4))
                    .AddWithValue("@SQDiscAmt", Math.Round(CDec(Val(flxSales(r, COL_DISC_AMT))) * decRate, 2))
                    .AddWithValue("@SQForeign", blnIsForeign)
                    .AddWithValue("@SQPriceExcF", If(blnIsForeign AndAlso decQty <> 0, Math.Round(decTotExc / decQty, 4), 0D))
                    .AddWithValue("@SQDiscAmtF", If(blnIsForeign, CDec(Val(flxSales(r, COL_DISC_AMT))), 0D))
                    .AddWithValue("@SQTaxF", If(blnIsForeign, decTax, 0D))
                    .AddWithValue("@SQTotIncF", If(blnIsForeign, decTotInc, 0D))
                    ' Inv1 to Inv6 and Line1 to Line12 are consecutive grid columns, so adding the
                    ' offset walks them in order.
                    For i As Integer = 1 To 6
                        .AddWithValue("@SQI" & i, CStr(flxSales(r, SalesGridCols.Inv1 + i - 1)))
                    Next
                    For i As Integer = 1 To 12
                        .AddWithValue("@SQL" & i, CStr(flxSales(r, SalesGridCols.Line1 + i - 1)))
                    Next
                    .AddWithValue("@SQTotExcF", If(blnIsForeign, decTotExc, 0D))
                    .AddWithValue("@SQStockUnit", CStr(flxSales(r, COL_UNIT_BACKUP)))
                    ' Empty on lines that did not come from a delivery advice; the check below
                    ' reads the same cell.
                    .AddWithValue("@SQDA", CStr(flxSales(r, SalesGridCols.StrDADocNum)))
                    .AddWithValue("@SQDALine", CInt(Val(flxSales(r, SalesGridCols.DALineNo))))
                End With
                cmdLine.ExecuteNonQuery()

                ' A line converted from a delivery advice (StrDADocNum and DALineNo, as LoadDAForConversion
                ' puts them) takes its quantity off the advice, which is cleared once nothing is left on it.
                If Not blnCredit AndAlso Len(CStr(flxSales(r, SalesGridCols.StrDADocNum))) > 0 Then
                    ' The second statement clears the advice only when none of its lines has stock
                    ' quantity left, so a line with 10 remaining invoiced for 4 keeps the advice
                    ' open with 6.
                    Dim cmdDA As New SqlClient.SqlCommand("UPDATE tblOrderDocDADT SET decDAQtyRemain = decDAQtyRemain - @SQQty, decStockDAQtyRemain = decStockDAQtyRemain - @SQStockQty WHERE strOrdDADocID = @SQDA AND intLineNo = @SQLine; " &
                        "UPDATE tblOrderDocDA SET bitCleared = 1 WHERE strOrdDADocID = @SQDA AND NOT EXISTS (SELECT 1 FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDA AND decStockDAQtyRemain <> 0)", cn, Trans)
                    cmdDA.Parameters.AddWithValue("@SQQty", decQty)
                    cmdDA.Parameters.AddWithValue("@SQStockQty", decStockQty)
                    cmdDA.Parameters.AddWithValue("@SQDA", CStr(flxSales(r, SalesGridCols.StrDADocNum)))
                    ' CInt is used here rather than Val, so a line number that is not numeric
                    ' throws and rolls back the whole invoice.
                    cmdDA.Parameters.AddWithValue("@SQLine", CInt(flxSales(r, SalesGridCols.DALineNo)))
                    cmdDA.ExecuteNonQuery()
                End If

                ' A line converted from a sales order (its number in StrSODocNum, its order line in
                ' column 0, as LoadDocumentForConversion puts them) takes its quantity off the order.
                If Not blnCredit AndAlso Len(CStr(flxSales(r, SalesGridCols.StrSODocNum))) > 0 Then
                    ' Only the one order line named by the order number and column 0 is reduced;
                    ' the order's header is not changed here.
                    Dim cmdRemain As New SqlClient.SqlCommand("UPDATE tblOrderDocDT SET decQtyRemaining = decQtyRemaining - @SQQty, decStockQtyRemain = decStockQtyRemain - @SQStockQty WHERE strOrdDocID = @SQOrder AND intLineNo = @SQLine", cn, Trans)
                    cmdRemain.Parameters.AddWithValue("@SQQty", decQty)
                    cmdRemain.Parameters.AddWithValue("@SQStockQty", decStockQty)
                    cmdRemain.Parameters.AddWithValue("@SQOrder", CStr(flxSales(r, SalesGridCols.StrSODocNum)))
                    cmdRemain.Parameters.AddWithValue("@SQLine", CInt(flxSales(r, SalesGridCols.Col0)))
                    cmdRemain.ExecuteNonQuery()
                End If

                ' A line without a quantity (a note or a zero line) moves no stock and earns nothing.
                If decStockQty <> 0 AndAlso blnDAStockMoved AndAlso CBool(flxSales(r, SalesGridCols.BitDAToSI)) Then
                    ' Lines whose stock already moved on the delivery advice book only their
                    ' converted amount to the item's revenue account through dicTax, so no stock
                    ' or cost of sales moves a second time. The lookup takes a row for the line's
                    ' location or one with no location; a null revenue account gives 0.
                    Dim cmdRev As New SqlClient.SqlCommand("SELECT TOP 1 ISNULL(intGLRevenue,0) FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName LEFT JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPart AND (tblInv.strLocName = @SQLoc OR tblInv.strLocName IS NULL)", cn, Trans)
                    cmdRev.Parameters.AddWithValue("@SQPart", CStr(flxSales(r, COL_PARTNO)))
                    cmdRev.Parameters.AddWithValue("@SQLoc", CStr(flxSales(r, COL_STORAGE_BIN)))
                    Dim strRevenue As String = CStr(cmdRev.ExecuteScalar())
                    ' Adding to what is already under that account merges several lines into one
                    ' journal entry.
                    dicTax(strRevenue) = If(dicTax.ContainsKey(strRevenue), dicTax(strRevenue), 0D) + Math.Round(decTotExc * decRate, 2)
                ElseIf decStockQty <> 0 Then
                    ' Every other line with a stock quantity goes to clInvEntry with its line
                    ' number and converted amount; the accounts and amounts for the journal are
                    ' read back from it after uCommitJournal.
                    oInvEntries.Add(CStr(flxSales(r, COL_PARTNO)), CStr(flxSales(r, COL_STORAGE_BIN)), decStockQty, intLine, False, 0, 0, Math.Round(decTotExc * decRate, 2))
                End If

                'Tax by its linked account
                Dim oTaxLine As clTaxLine = TryCast(flxSales(r, COL_TAX_LINE), clTaxLine)
                If oTaxLine IsNot Nothing AndAlso Not oTaxLine.LineNotValid Then
                    For i As Integer = 0 To oTaxLine.Count - 1
                        Dim strAccount As String = oTaxLine.DetailLine(i).LinkedAccount
                        ' Details with no linked account or a zero amount are skipped, so no empty
                        ' journal lines are made.
                        If String.IsNullOrEmpty(strAccount) OrElse oTaxLine.DetailLine(i).ReturnTaxAmount = 0 Then Continue For
                        dicTax(strAccount) = If(dicTax.ContainsKey(strAccount), dicTax(strAccount), 0D) + Math.Round(oTaxLine.DetailLine(i).ReturnTaxAmount * decRate, 2)
                    Next
                End If
            Next
            ' Checked after the loop, so a grid of only blank rows rolls back the header and the
            ' counter.
            If intLine = 0 Then Throw New InvalidUserOperationException("The document has no lines to record.")

            ' Called before the loop below reads each entry's revenue, expense, variance and asset
            ' amounts into the journal.
            oInvEntries.uCommitJournal(False, False)
            ' A running total of credits minus debits that sizes and sides the receivable: a
            ' revenue credit of 100, a cost debit of 60 and a stock credit of 60 leave 100; adding
            ' tax of 15 gives 115.
            Dim decCredits As Decimal = 0
            For i As Integer = 0 To oInvEntries.EntriesCount - 1
                With oInvEntries(i)
                    ' Each amount is posted by its absolute value with its own credit flag, and
                    ' the signed value is added to decCredits.
                    If .AmountRevenue <> 0 Then oJournal.AddEntry(.RevenueAccount, Math.Abs(.AmountRevenue), .AmountRevenueIsCredit, strDocNumber, intDept) : decCredits += If(.AmountRevenueIsCredit, 1, -1) * Math.Abs(.AmountRevenue)
                    If .AmountExp <> 0 Then oJournal.AddEntry(.ExpenseAccount, Math.Abs(.AmountExp), .AmountExpIsCredit, strDocNumber, intDept) : decCredits += If(.AmountExpIsCredit, 1, -1) * Math.Abs(.AmountExp)
                    If .AmountVariance <> 0 Then oJournal.AddEntry(.VarianceAccount, Math.Abs(.AmountVariance), .AmountVarianceIsCredit, strDocNumber, intDept) : decCredits += If(.AmountVarianceIsCredit, 1, -1) * Math.Abs(.AmountVariance)
                    ' With non-integrated stock the asset side is neither posted nor counted in
                    ' decCredits.
                    If PL_NonIntegratedStock = False AndAlso .AmountAsset <> 0 Then oJournal.AddEntry(.AssetAccount, Math.Abs(.AmountAsset), .AmountAssetIsCredit, strDocNumber, intDept) : decCredits += If(.AmountAssetIsCredit, 1, -1) * Math.Abs(.AmountAsset)
                End With
            Next
            For Each kvp As KeyValuePair(Of String, Decimal) In dicTax
                ' Tax (and a converted delivery advice's revenue) is a credit on an invoice; a credit
                ' note's negative amount is a debit.
                oJournal.AddEntry(kvp.Key, Math.Abs(kvp.Value), kvp.Value > 0, strDocNumber, intDept)
                ' The dictionary value is already signed, so it is added as it stands: 15 on an
                ' invoice adds 15, -15 on a credit note takes 15 off.
                decCredits += kvp.Value
            Next
            ' The receivable takes what balances the journal: a debit of the total on an invoice, a
            ' credit on a credit note.
            Dim strARAccount As String = oJournal.GetARAccount(txtCustNumber.Text, cn, Trans)
            If String.IsNullOrWhiteSpace(strARAccount) Then strARAccount = oJournal.LinkedAccounts.AR
            ' A total of 115 posts a 115 debit to the receivable; a negative total, as on a credit
            ' note, posts a credit. A zero total adds no receivable entry. The foreign total goes
            ' with it only on a foreign document.
            If decCredits <> 0 Then oJournal.AddEntry(strARAccount, Math.Abs(decCredits), decCredits < 0, strDocNumber, intDept, If(blnIsForeign, Math.Abs(nudTotal.Value), 0D))
            ' The journal is committed before the stock tracking so that its journal number can be
            ' read and handed on.
            oJournal.uCommit(False, False, False, 0)
            Dim lngJourID As Long = oJournal.RETURNTransJournalNumber
            ' Stock tracking rows are written against that journal number, the document number and
            ' the journal's comment.
            oInvEntries.uCommitInvTrans(lngJourID, mEnums.PL_InvTrackingModuleTypes.Sale, strDocNumber, oJournal.Comment)

            ' Fills the journal and tracking ids that were left at 0 when the header was inserted.
            Dim cmdJour As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc SET lngJourID = @SQJour, lngInvTrackID = @SQTrack WHERE strInvDocID = @SQDoc", cn, Trans)
            cmdJour.Parameters.AddWithValue("@SQJour", lngJourID)
            cmdJour.Parameters.AddWithValue("@SQTrack", oInvEntries.InvTrackingID)
            cmdJour.Parameters.AddWithValue("@SQDoc", strDocNumber)
            cmdJour.ExecuteNonQuery()

            'The customer's transaction and balance
            Dim lngCustTrans As Long = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans", cn, Trans).ExecuteScalar())
            ' These defaults of 0 stand when no terms row matches the chosen term.
            Dim intNetDue As Integer = 0, intSettleDays As Integer = 0, decSettlePct As Decimal = 0
            Dim NetCalcBy As mEntEnums.PL_TermsNetCalculatedFrom = 0, SettleCalcBy As mEntEnums.PL_TermsSettleCalculatedFrom = 0
            Dim StatementCalcBy As mEntEnums.PL_TermsStatementDateIs = 0, TermType As mEntEnums.PL_TermType = 0, CalNetCalcBy As mEntEnums.PL_TermsCalNetCalculatedBy = 0
            Dim cmdTerms As New SqlClient.SqlCommand("SELECT ISNULL(intNetDue,0), ISNULL(intNetCalcBy,0), ISNULL(decSettleDisc,0), ISNULL(intSettleDays,0), ISNULL(intSettleCalcBy,0), ISNULL(intStatCalculated,0), ISNULL(intTermType,0), ISNULL(intCalCalcBy,0) FROM tblTerms WHERE strTerm = @SQTerm", cn, Trans)
            cmdTerms.Parameters.AddWithValue("@SQTerm", cboTerms.Text)
            Using dr As SqlClient.SqlDataReader = cmdTerms.ExecuteReader()
                If dr.Read() Then
                    ' The settlement discount is held as a percentage and turned into a fraction:
                    ' 2.5 becomes 0.025.
                    intNetDue = CInt(dr(0)) : NetCalcBy = CInt(dr(1)) : decSettlePct = CDec(dr(2)) / 100D : intSettleDays = CInt(dr(3))
                    SettleCalcBy = CInt(dr(4)) : StatementCalcBy = CInt(dr(5)) : TermType = CInt(dr(6)) : CalNetCalcBy = CInt(dr(7))
                End If
            End Using
            ' Writes the customer transaction's header with the id and terms read above.
            WriteToTblCustTrans(cn, Trans, lngCustTrans, blnIsForeign, CalNetCalcBy, decSettlePct, intNetDue, intSettleDays, NetCalcBy, SettleCalcBy, StatementCalcBy, TermType)
            ' A credit note's transaction type is overwritten after the header is written, in the
            ' same transaction.
            If blnCredit Then
                Dim cmdType As New SqlClient.SqlCommand("UPDATE tblCustTrans SET intTransType = @SQType WHERE lngCustTrID = @SQID", cn, Trans)
                cmdType.Parameters.AddWithValue("@SQType", CInt(mEnums.PL_CustTransType.CRNOTE))
                cmdType.Parameters.AddWithValue("@SQID", lngCustTrans)
                cmdType.ExecuteNonQuery()
            End If
            ' The transaction's detail rows follow its header, keyed by the same id.
            WriteToTblCustTransDT(cn, Trans, lngCustTrans, blnIsForeign)
            ' A receipt is made only for an invoice with an immediate tender: not on account, not
            ' a split payment and not when blnIsISTerm is set.
            If Not blnCredit AndAlso Not blnOnAccount AndAlso cboPayment.Text <> "Split Payment" AndAlso Not blnIsISTerm Then
                ' A second journal in the same transaction, using the same currency and rate as
                ' the sales journal.
                Dim oReceiptsJournal As New clGLEntry(Trans, dtpDocDate.Value, strCurrency, decRate, False)
                With oReceiptsJournal
                    .CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
                    .EntryType = clGLEntry.JournalEntryType.aecjet_Receipts
                    .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
                    .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
                    .PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                    .CustVendGenInvID = txtCustNumber.Text
                    .Comment = txtCustNumber.Text & " - " & cboPayment.Text
                    .Source = strDocNumber
                    ' The tender's account is debited by the absolute decCredits, the same amount
                    ' the receivable was debited above, so the receivable nets to zero for this
                    ' invoice.
                    .AddEntry(mSysFunctions.GetAccountNumber(txtAcctNumber.Text), Math.Abs(decCredits), False, strDocNumber, intDept)
                    .AddEntry(strARAccount, Math.Abs(decCredits), True, strDocNumber, intDept, If(blnIsForeign, Math.Abs(nudTotal.Value), 0D))
                    .uCommit(True, False, False, 0)
                End With
                ' The receipt counter is read fresh inside the transaction just before
                ' GetNextDocNumberReceipts(0) formats it.
                lngNextRCNumber = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", cn, Trans).ExecuteScalar())
                ' A False result from ProcessReceipt raises an error, which rolls back the invoice
                ' together with its receipt.
                If Not ProcessReceipt(oReceiptsJournal.RETURNTransJournalNumber, lngCustTrans, blnIsForeign, mSysFunctions.GetAccountNumber(txtAcctNumber.Text), nudTotal.Value, 0, nudTotal.Value, cboPayment.SelectedIndex, cboPayment.Text, Trans, GetNextDocNumberReceipts(0)) Then
                    Throw New InvalidUserOperationException("The receipt number is already in use.")
                End If
            End If
            ' The balance is recomputed from every non-reversed transaction detail of the customer
            ' rather than adjusted by this invoice, and the year-to-date figure sums non-history
            ' invoice totals dated from the start of the current year.
            Dim cmdBalance As New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " &
                "WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0), " &
                "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GETDATE() WHERE strCustName = @SQCustName", cn, Trans)
            cmdBalance.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
            cmdBalance.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
            cmdBalance.ExecuteNonQuery()

            ' Committed last; blnPosted is set only after the commit succeeds.
            Trans.Commit()
            blnPosted = True
        Catch ex As Exception
            ' A rollback that throws is swallowed, so the dialog shows the error that caused the
            ' failure.
            Try
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            ' The form is left showing the document as not posted.
            blnPosted = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Runs on success and failure alike, so the connection is not left open after
                ' recording.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shows a recorded invoice or credit note (tblInvoiceDoc and its lines) on the form, as
    ''' ProcessInvoice wrote it: the header, the totals, and one grid row per line with its tax
    ''' line rebuilt from the tax code (the line table keeps no tax object). The document is shown
    ''' as posted. An unknown number shows an error and clears the form.
    ''' </summary>
    Friend Sub LoadInv(ByVal DocNumber As String)
        LoadRecordedDocument(DocNumber, "tblInvoiceDoc", "tblInvoiceDocDT", "strInvDocID")
    End Sub

    ''' <summary>
    ''' Shows a recorded sales order, quote or credit request (tblOrderDoc and its lines) on the
    ''' form, the same way LoadInv shows an invoice; the lines' open quantity and stock columns
    ''' come from the order lines.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        LoadRecordedDocument(DocNumber, "tblOrderDoc", "tblOrderDocDT", "strOrdDocID")
    End Sub

    ''' <summary>
    ''' Fills the form from a header table and a line table that share the key column strKey; the
    ''' three callers pass fixed table and key names.
    ''' </summary>
    Private Sub LoadRecordedDocument(ByVal DocNumber As String, ByVal strHeadTable As String, ByVal strLineTable As String, ByVal strKey As String)
        ' Both flags stay set for the whole fill and are cleared in Finally, even when loading
        ' fails.
        blnLoadingOrConverting = True
        blnDontCalcTotals = True
        ' Decides after the connection closes whether the form is cleared or, for a freehand
        ' quote, opened for editing.
        Dim blnLoaded As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim blnFX As Boolean
            Dim cmdHead As New SqlClient.SqlCommand("SELECT * FROM " & strHeadTable & " WHERE " & strKey & " = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHead As SqlClient.SqlDataReader = cmdHead.ExecuteReader()
                If Not drHead.Read() Then Throw New InvalidUserOperationException("Document " & DocNumber & " was not found.")
                ' A freehand quote's header (tblOrderDocQ) holds no reason code, bookmark or dated fields.
                Dim HeadField As Func(Of String, Object) = Function(strName As String) If(Enumerable.Range(0, drHead.FieldCount).Any(Function(i) String.Equals(drHead.GetName(i), strName, StringComparison.OrdinalIgnoreCase)), drHead(strName), DBNull.Value)
                ' The foreign flag picks which amount columns are read: a foreign document shows
                ' its F amounts as entered, a home one its base amounts.
                blnFX = CBool(If(IsDBNull(drHead("bitIsForeign")), False, drHead("bitIsForeign")))
                ResetDateCombo()
                txtDocNumber.Text = CStr(drHead(strKey))
                txtCustNumber.Text = NullText(drHead("strCustName"))
                dtpDocDate.Value = CDate(drHead("dteJournalDate"))
                If Not IsDBNull(drHead("dteRequired")) Then
                    ' The picker's limits are widened first, because setting Value outside MinDate
                    ' to MaxDate throws.
                    If dtpReqDate.MaxDate < CDate(drHead("dteRequired")) Then dtpReqDate.MaxDate = CDate(drHead("dteRequired"))
                    If dtpReqDate.MinDate > CDate(drHead("dteRequired")) Then dtpReqDate.MinDate = CDate(drHead("dteRequired"))
                    dtpReqDate.Value = CDate(drHead("dteRequired"))
                End If
                txtCustomerInfo.Text = NullText(drHead("strSoldTo"))
                txtShipTo.Text = NullText(drHead("strShipTo"))
                txtReference.Text = NullText(drHead("strReference"))
                txtNotes.Text = NullText(drHead("strNotes"))
                txtAddInfo.Text = NullText(drHead("strAddInfo"))
                ' FindStringExact gives -1 for a value not in the list, which leaves the combo
                ' with nothing selected.
                cboTerms.SelectedIndex = cboTerms.FindStringExact(NullText(drHead("strTerm")))
                cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(NullText(drHead("strSalesName")))
                ' A null or zero stored rate leaves the rate already on the form.
                If Not IsDBNull(drHead("decExchange")) AndAlso CDec(drHead("decExchange")) > 0 Then nudExchange.Value = CDec(drHead("decExchange"))
                Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
                For i As Integer = 0 To 11
                    cboFields(i).SelectedIndex = cboFields(i).FindStringExact(NullText(drHead("strField" & (i + 1))))
                Next
                ' HeadField gives DBNull for a column the table lacks, so these pickers keep their
                ' current dates.
                If Not IsDBNull(HeadField("dteField13")) Then dtpField13.Value = CDate(HeadField("dteField13"))
                If Not IsDBNull(HeadField("dteField14")) Then dtpField14.Value = CDate(HeadField("dteField14"))
                nudDiscountPerc.Value = NullAmount(drHead("decDiscPerc"))
                nudDiscount.Value = NullAmount(drHead(If(blnFX, "decDiscAmtF", "decDiscAmt")))
                ' FindString matches from the start of each entry, so a stored code selects the
                ' first entry beginning with it.
                If Not IsDBNull(HeadField("strCNReasonCode")) Then cboCNReason.SelectedIndex = cboCNReason.FindString(CStr(HeadField("strCNReasonCode")))
                chkBookmark.Checked = CBool(If(IsDBNull(HeadField("bitBookmark")), False, HeadField("bitBookmark")))
                nudSubTotal.Value = NullAmount(drHead(If(blnFX, "decSubTotalF", "decSubTotal")))
                nudVAT.Value = NullAmount(drHead(If(blnFX, "decVATF", "decVAT")))
                nudTotal.Value = NullAmount(drHead(If(blnFX, "decTotalF", "decTotal")))
            End Using

            ' Removes every item row, keeping only the header row.
            flxSales.Rows.Count = 1
            Dim cmdLines As New SqlClient.SqlCommand("SELECT * FROM " & strLineTable & " WHERE " & strKey & " = @SQDocNumber ORDER BY intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drLines As SqlClient.SqlDataReader = cmdLines.ExecuteReader()
                ' Column names are gathered in lower case so Field can ask for columns that one
                ' line table has and another lacks; a missing column reads as DBNull, which
                ' NullText and NullAmount turn into empty text or 0.
                Dim lstColumns As New List(Of String)
                For i As Integer = 0 To drLines.FieldCount - 1
                    lstColumns.Add(drLines.GetName(i).ToLowerInvariant())
                Next
                Dim Field As Func(Of String, Object) = Function(strName As String) If(lstColumns.Contains(strName.ToLowerInvariant()), drLines(strName), DBNull.Value)
                While drLines.Read()
                    Dim Row As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add()
                    ' Column 0 keeps the stored line number, which ProcessInvoice later reads as
                    ' the order line of a converted row.
                    Row(SalesGridCols.Col0) = drLines("intLineNo")
                    Row(COL_PARTNO) = NullText(Field("strPartNumber"))
                    Row(COL_DESC) = NullText(Field("strPartDesc"))
                    Row(COL_STORAGE_BIN) = NullText(Field("strLocation"))
                    ' The location is copied to OldLocation, so the loaded location is kept beside
                    ' the current one.
                    Row(SalesGridCols.OldLocation) = Row(COL_STORAGE_BIN)
                    Row(COL_QTY) = NullAmount(Field("decQty"))
                    Row(COL_UNIT) = NullText(Field("strUnit"))
                    ' Foreign rows take decEaIncTaxF where the line table has it, as order lines
                    ' do, and decPriceEaExcF otherwise, as invoice lines do; home rows take
                    ' decPriceEaInc.
                    Row(COL_SEL_PRICE) = NullAmount(Field(If(blnFX, If(lstColumns.Contains("deceainctaxf"), "decEaIncTaxF", "decPriceEaExcF"), "decPriceEaInc")))
                    ' Price and discount backups start equal to the loaded values.
                    Row(COL_SEL_PRICE_BACKUP) = Row(COL_SEL_PRICE)
                    Row(COL_DISC_PERC) = NullAmount(Field("decLineDiscPerc"))
                    Row(COL_DISC_PERC_BACKUP) = Row(COL_DISC_PERC)
                    Row(COL_DISC_AMT) = NullAmount(Field(If(blnFX, "decLineDiscAmtF", "decLineDiscAmt")))
                    Row(COL_TAX_CODE) = NullText(Field("strTaxCode"))
                    Row(COL_TAX_AMT) = NullAmount(Field(If(blnFX, "decLineTaxAmtF", "decLineTaxAmt")))
                    ' The stored line total is read back into the line amount column, the column
                    ' both writers store it from.
                    Row(COL_TOT_EXCL) = NullAmount(Field(If(blnFX, "decTotIncTaxF", "decLineTotInc")))
                    Row(COL_TYPE) = CInt(NullAmount(Field("intType")))
                    For i As Integer = 1 To 6
                        Row(SalesGridCols.Inv1 + i - 1) = NullText(Field("strInvField" & i))
                    Next
                    For i As Integer = 1 To 12
                        Row(SalesGridCols.Line1 + i - 1) = NullText(Field("strLineField" & i))
                    Next
                    ' Invoice lines have no open-quantity columns, so those read 0; order lines
                    ' fill them from the stored remaining quantities.
                    Row(COL_DOC_QTY) = NullAmount(Field("decStockQty"))
                    Row(COL_UNIT_BACKUP) = NullText(Field("strStockUnit"))
                    Row(COL_QTY_BACKUP_SO) = NullAmount(Field("decQtyRemaining"))
                    Row(COL_REMAINING_QTY) = NullAmount(Field("decStockQtyRemain"))
                    Row(COL_SALES_PERSON) = NullText(Field("strSalesName"))
                    Row(COL_SALES_PERSON_BACKUP) = Row(COL_SALES_PERSON)
                    Row(SalesGridCols.ExtendedDescription) = NullText(Field("strPartExtendedDesc"))
                End While
            End Using

            ' The tax line of each row, from its tax code and the item's exemptions.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
            ' A second pass over the rows, made after the line reader is closed, because the
            ' connection runs one open reader at a time.
            For r As Integer = 1 To flxSales.Rows.Count - 1
                ' The sell-from-stock factor is the item's, read from tblInv as the other loaders read it.
                Dim cmdInv As New SqlClient.SqlCommand("SELECT decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdInv.Parameters.AddWithValue("@SQPart", CStr(flxSales(r, COL_PARTNO)))
                ' A part not found in tblInv, or a null factor, gives 0.
                flxSales(r, decSellFromStockCol) = NullAmount(cmdInv.ExecuteScalar())
                If blnSalesFreehandQuotes Then
                    ' A freehand quote's lines keep no item type, stock unit or stock quantity: the item's,
                    ' as a line entered for it takes them (a stock item's quantity in stock units).
                    cmdInv.CommandText = "SELECT intType, strSellStockUnit FROM tblInv WHERE strPartNumber = @SQPart"
                    Using drInv As SqlClient.SqlDataReader = cmdInv.ExecuteReader()
                        If drInv.Read() Then flxSales(r, COL_TYPE) = CInt(drInv(0)) : flxSales(r, COL_UNIT_BACKUP) = NullText(drInv(1))
                    End Using
                    ' A stock item's stock quantity is its quantity times the factor, rounded to
                    ' four places: 3 at factor 12 gives 36. Other types keep the plain quantity.
                    flxSales(r, COL_DOC_QTY) = If(CInt(flxSales(r, COL_TYPE)) = mEnums.PL_InvItemType.Stock, Math.Round(CDec(flxSales(r, COL_QTY)) * CDec(flxSales(r, decSellFromStockCol)), 4), flxSales(r, COL_QTY))
                End If
                ' When tax is not set up, or the row has no tax code, the row gets no tax line,
                ' and ProcessInvoice then books no tax for it.
                If oTaxCodes.TaxNotSetup OrElse Len(CStr(flxSales(r, COL_TAX_CODE))) = 0 Then Continue For
                ' The item's own exemptions, one tax name per row of tblInvEx.
                Dim oExemptions As New clTaxExemptions
                Dim cmdEx As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                cmdEx.Parameters.AddWithValue("@SQPart", CStr(flxSales(r, COL_PARTNO)))
                Using drEx As SqlClient.SqlDataReader = cmdEx.ExecuteReader()
                    While drEx.Read()
                        oExemptions.Add(CStr(drEx(0)))
                    End While
                End Using
                ' The tax line combines the sales tax codes, the customer's exemptions and this
                ' item's, and works from the row's code and line amount.
                Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oExemptions)
                oTaxLine.InputTaxCode = CStr(flxSales(r, COL_TAX_CODE))
                oTaxLine.InputLineAmount = CDec(flxSales(r, COL_TOT_EXCL))
                flxSales(r, COL_TAX_LINE) = oTaxLine
            Next
            ' Reached only when every step above succeeded, so a half-filled form is not locked as
            ' recorded.
            LockDownAfterRecord()
            blnLoaded = True
        Catch ex As Exception
            ' The error is shown here, and the form is cleared after the connection has been
            ' closed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnLoadingOrConverting = False
            blnDontCalcTotals = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Clearing happens outside the Try, so it runs after the flags are reset and the
        ' connection closed.
        If Not blnLoaded Then ClearForm(True)
        ' A freehand quote's copy is opened for editing as Adjust opens a recorded document (its
        ' freehand branches: no approver, the session's date) and records as a new document.
        If blnLoaded AndAlso blnSalesFreehandQuotes Then
            mnuEditAdjust_Click(Nothing, EventArgs.Empty)
            ' Both adjust flags are reset straight after Adjust so they do not carry into
            ' recording.
            blnAdjusting = False
            blnAdjustingInv = False
            ' The new number is formatted from the form's counter with no increment; the record
            ' step fixes the final number.
            txtDocNumber.Text = GetNextDocNumber(0)
            ' On an invoice each line takes its bins as LoadInvForCredit's lines do.
            For r As Integer = 1 To flxSales.Rows.Count - 1
                ' Only an invoice does this; blank rows and other document types are skipped.
                If TransactionType <> SalesType.Invoice OrElse Len(CStr(flxSales(r, COL_PARTNO))) = 0 Then Continue For
                ' The RowId column takes the row index as the key later handed to getAllBinItems.
                flxSales(r, intId) = r
                ' Journal-type items get no bin lookup, while every non-blank row gets a quantity
                ' check.
                If CInt(flxSales(r, COL_TYPE)) <> mEnums.PL_InvItemType.Journal Then getAllBinItems(CStr(flxSales(r, COL_PARTNO)), CStr(flxSales(r, COL_STORAGE_BIN)), r, CInt(flxSales(r, COL_TYPE)), txtDocNumber.Text)
                CheckQuantityAvailable(r)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Takes a freehand quote (frmSalesQuote's Transfer AR: tblOrderDocQ and its lines) onto this
    ''' form as a new document of the form's type, as LoadDocument shows a recorded one.
    ''' </summary>
    Friend Sub LoadFreehandQuoteForConversion(ByVal DocNumber As String)
        ' Both are set before loading, because LoadRecordedDocument reads the flag to fill in
        ' freehand lines and to open the copy for editing.
        blnSalesFreehandQuotes = True
        strSalesFQDocNumber = DocNumber
        LoadRecordedDocument(DocNumber, "tblOrderDocQ", "tblOrderDocQDT", "strOrdDocID")
    End Sub

    Private Shared Function NullText(ByVal Value As Object) As String
        ' Nothing and DBNull become empty text, so grid cells and combos never get a null from the
        ' readers.
        Return If(Value Is Nothing OrElse IsDBNull(Value), "", CStr(Value))
    End Function

    Private Shared Function NullAmount(ByVal Value As Object) As Decimal
        ' Nothing and DBNull become 0, so amount controls and grid cells always get a number.
        Return If(Value Is Nothing OrElse IsDBNull(Value), 0D, CDec(Value))
    End Function
    ''' <summary>
    ''' Records the sales order, quote or credit request on the form (tblOrderDoc and its lines,
    ''' each line's whole quantity still open) in one transaction. A new document takes the next
    ''' number of its kind from tblLastIDs, which moves on; strCurrentDocNumber names a recorded
    ''' document that is saved again in place of its old lines. Orders and quotes post nothing to
    ''' the ledger, stock or the customer's account: that happens when they become an invoice.
    ''' Returns False when the document was recorded (a sales order can then get its pick tickets)
    ''' and True when it was not; the error is shown.
    ''' </summary>
    Private Function ProcessDocument(Optional ByVal strCurrentDocNumber As String = "") As Boolean
        Dim Trans As SqlClient.SqlTransaction = Nothing
        Try
            If Len(txtCustNumber.Text) = 0 Then Throw New InvalidUserOperationException("Select a customer before recording.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            Trans = cn.BeginTransaction()

            Dim strDocNumber As String
            ' Saving over a recorded document deletes its lines, then its header, and reinserts
            ' both under the same number; tblLastIDs is left as it is.
            If Len(strCurrentDocNumber) > 0 Then
                strDocNumber = strCurrentDocNumber
                For Each strTable As String In {"tblOrderDocDT", "tblOrderDoc"}
                    Dim cmdOld As New SqlClient.SqlCommand("DELETE FROM " & strTable & " WHERE strOrdDocID = @SQDoc", cn, Trans)
                    cmdOld.Parameters.AddWithValue("@SQDoc", strDocNumber)
                    cmdOld.ExecuteNonQuery()
                Next
            Else
                Dim strColumn As String
                ' Anything other than a quote or credit request is numbered from the sales order
                ' counter.
                Select Case TransactionType
                    Case SalesType.Quote : strColumn = "lngQuoteNumber"
                    Case SalesType.CreditRequest : strColumn = "lngCRNumber"
                    Case Else : strColumn = "lngSONumber"
                End Select
                ' Same counter rule as ProcessInvoice: the highest stored value plus one, or 1 on
                ' an empty table.
                Dim lngNumber As Long = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(" & strColumn & "), 0) + 1 FROM tblLastIDs", cn, Trans).ExecuteScalar())
                Select Case TransactionType
                    Case SalesType.Quote : lngNextQuoteNumber = lngNumber
                    Case SalesType.CreditRequest : lngNextCRNumber = lngNumber
                    Case Else : lngNextSONumber = lngNumber
                End Select
                strDocNumber = GetNextDocNumber(0)
                Dim cmdLastID As New SqlClient.SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNumber", cn, Trans)
                cmdLastID.Parameters.AddWithValue("@SQNumber", lngNumber)
                If cmdLastID.ExecuteNonQuery() = 0 Then
                    cmdLastID.CommandText = "INSERT INTO tblLastIDs (" & strColumn & ") VALUES (@SQNumber)"
                    cmdLastID.ExecuteNonQuery()
                End If
            End If
            txtDocNumber.Text = strDocNumber

            Dim intDept As Integer = 0
            If PL_DepartmentsEnabled AndAlso IsNumeric(Split(cboDepartment.Text, " ")(0)) Then intDept = CInt(Split(cboDepartment.Text, " ")(0))
            ' Same currency rule as ProcessInvoice: a foreign document stores converted amounts in
            ' the base columns and the entered amounts in the F columns.
            Dim blnIsForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim strCurrency As String = If(blnIsForeign, strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode)
            Dim decRate As Decimal = If(blnIsForeign, nudExchange.Value, 1D)

            Dim cmdHead As New SqlClient.SqlCommand("INSERT INTO tblOrderDoc (strCustName, strOrdDocID, dteJournalDate, dteRequired, strReference, bitIsForeign, decTotal, strUserName, intDocType, bitCleared, decSubTotal, decTotalF, strCurrency, " &
                "strSalesName, strTerm, intDept, decDiscPerc, strShipTo, intTransType, decVAT, decExchange, dteSystemDate, decVATF, strNotes, strAddInfo, strField1, strField2, strField3, strField4, strField5, strField6, " &
                "strField7, strField8, strField9, strField10, strField11, strField12, dteField13, dteField14, bitBookmark, strCNReasonCode, strSoldTo, bitPrinted, bitEmailed, decSubTotalF, decDiscAmt, decDiscAmtF, bitIsRepair, strStoreNumber, strEDI) " &
                "VALUES (@SQCust, @SQDoc, @SQDate, @SQReq, @SQRef, @SQForeign, @SQTotal, @SQUser, @SQType, 0, @SQSub, @SQTotalF, @SQCurrency, @SQSales, @SQTerm, @SQDept, @SQDiscPerc, @SQShipTo, @SQType, @SQVAT, @SQExchange, GETDATE(), @SQVATF, " &
                "@SQNotes, @SQAddInfo, @SQF1, @SQF2, @SQF3, @SQF4, @SQF5, @SQF6, @SQF7, @SQF8, @SQF9, @SQF10, @SQF11, @SQF12, @SQF13, @SQF14, @SQBookmark, @SQCNReason, @SQSoldTo, 0, 0, @SQSubF, @SQDiscAmt, @SQDiscAmtF, @SQRepair, @SQStore, @SQEDI)", cn, Trans)
            With cmdHead.Parameters
                .AddWithValue("@SQCust", txtCustNumber.Text)
                .AddWithValue("@SQDoc", strDocNumber)
                .AddWithValue("@SQDate", dtpDocDate.Value)
                .AddWithValue("@SQReq", dtpReqDate.Value)
                .AddWithValue("@SQRef", txtReference.Text)
                .AddWithValue("@SQForeign", blnIsForeign)
                ' intDocType and intTransType both take the form's type from the single @SQType
                ' parameter.
                .AddWithValue("@SQTotal", Math.Round(nudTotal.Value * decRate, 2))
                .AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                .AddWithValue("@SQType", CInt(TransactionType))
                .AddWithValue("@SQSub", Math.Round(nudSubTotal.Value * decRate, 2))
                .AddWithValue("@SQTotalF", If(blnIsForeign, nudTotal.Value, 0D))
                .AddWithValue("@SQCurrency", strCurrency)
                .AddWithValue("@SQSales", If(cboSalesPerson.SelectedItem Is Nothing, "", CStr(cboSalesPerson.SelectedItem)))
                .AddWithValue("@SQTerm", cboTerms.Text)
                .AddWithValue("@SQDept", intDept)
                .AddWithValue("@SQDiscPerc", nudDiscountPerc.Value)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQVAT", Math.Round(nudVAT.Value * decRate, 2))
                .AddWithValue("@SQExchange", decRate)
                .AddWithValue("@SQVATF", If(blnIsForeign, nudVAT.Value, 0D))
                .AddWithValue("@SQNotes", txtNotes.Text)
                .AddWithValue("@SQAddInfo", txtAddInfo.Text)
                Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
                For i As Integer = 0 To 11
                    .AddWithValue("@SQF" & (i + 1), cboFields(i).Text)
                Next
                .AddWithValue("@SQF13", dtpField13.Value)
                .AddWithValue("@SQF14", dtpField14.Value)
                .AddWithValue("@SQBookmark", chkBookmark.Checked)
                ' Only a credit request stores a reason code; orders and quotes store NULL.
                .AddWithValue("@SQCNReason", If(TransactionType = SalesType.CreditRequest, CObj(cboCNReason.Text), DBNull.Value))
                .AddWithValue("@SQSoldTo", txtCustomerInfo.Text)
                .AddWithValue("@SQSubF", If(blnIsForeign, nudSubTotal.Value, 0D))
                .AddWithValue("@SQDiscAmt", Math.Round(nudDiscount.Value * decRate, 2))
                .AddWithValue("@SQDiscAmtF", If(blnIsForeign, nudDiscount.Value, 0D))
                .AddWithValue("@SQRepair", chkRepair.Checked)
                ' The delivery location (its number, as the loaders select it again) and the EDI partner an imported order came from.
                .AddWithValue("@SQStore", If(cboDelLocations.SelectedValue, DBNull.Value))
                .AddWithValue("@SQEDI", strEDI)
            End With
            cmdHead.ExecuteNonQuery()
            ' An order imported from an EDI partner's file (frmSalesImportExport.ImportSOEdcon) is listed with its GLNs
            ' among the partner's orders (ucSalesOrderEDI), once.
            If Len(strEDI) > 0 Then
                ' The NOT EXISTS guard keeps an order that is saved again from being listed twice
                ' among the partner's orders.
                Dim cmdEDI As New SqlClient.SqlCommand("INSERT INTO tblSalesOrderEDIOrders (strCustomerGLN, strStoreGLN, blnUTrans, strOrdDocID, strEDI) SELECT @SQCustomerGLN, @SQStoreGLN, 0, @SQDoc, @SQEDI " &
                    "WHERE NOT EXISTS (SELECT 1 FROM tblSalesOrderEDIOrders WHERE strOrdDocID = @SQDoc)", cn, Trans)
                cmdEDI.Parameters.AddWithValue("@SQCustomerGLN", strCustomerGLN)
                cmdEDI.Parameters.AddWithValue("@SQStoreGLN", strStoreGLN)
                cmdEDI.Parameters.AddWithValue("@SQDoc", strDocNumber)
                cmdEDI.Parameters.AddWithValue("@SQEDI", strEDI)
                cmdEDI.ExecuteNonQuery()
            End If

            ' decQtyRemaining and decStockQtyRemain are filled from the same parameters as the
            ' quantities, so a new line starts fully open; the conversion updates in
            ' ProcessInvoice reduce them later.
            Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, " &
                "strCurrency, bitIsForeign, decPriceEaExcF, decLineTotExcF, decLineTaxAmtF, decEaIncTaxF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, " &
                "strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, " &
                "decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, decStockQty, strStockUnit, decStockQtyRemain, strSalesName, strPartExtendedDesc, bitDelCost, intBillingMethod) " &
                "VALUES (@SQDoc, @SQLine, @SQPart, @SQLoc, @SQDesc, @SQQty, @SQQty, @SQUnit, @SQType, @SQPriceExc, @SQTotExc, @SQTax, @SQPriceInc, @SQTotInc, @SQTaxCode, " &
                "@SQCurrency, @SQForeign, @SQPriceExcF, @SQTotExcF, @SQTaxF, @SQPriceIncF, @SQTotIncF, @SQI1, @SQI2, @SQI3, @SQI4, @SQI5, @SQI6, @SQL1, @SQL2, @SQL3, @SQL4, @SQL5, @SQL6, @SQL7, @SQL8, @SQL9, @SQL10, @SQL11, @SQL12, " &
                "@SQDiscPerc, @SQDiscAmt, @SQDiscAmtF, 0, @SQStockQty, @SQStockUnit, @SQStockQty, @SQSales, @SQExtDesc, 0, 0)", cn, Trans)
            Dim intLine As Integer = 0
            For r As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(r, COL_PARTNO))) = 0 Then Continue For
                intLine += 1
                Dim decQty As Decimal = CDec(Val(flxSales(r, COL_QTY)))
                ' The line's amount (column 13) is before tax, as CalcTotals adds it to the subtotal.
                Dim decTotExc As Decimal = CDec(Val(flxSales(r, COL_TOT_EXCL)))
                Dim decTax As Decimal = CDec(Val(flxSales(r, COL_TAX_AMT)))
                ' decLineTotInc holds the line amount (column 13) as every loader reads it back into that column.
                Dim decTotInc As Decimal = decTotExc
                Dim decPriceInc As Decimal = CDec(Val(flxSales(r, COL_SEL_PRICE)))
                cmdLine.Parameters.Clear()
                With cmdLine.Parameters
                    .AddWithValue("@SQDoc", strDocNumber)
                    .AddWithValue("@SQLine", intLine)
                    .AddWithValue("@SQPart", CStr(flxSales(r, COL_PARTNO)))
                    .AddWithValue("@SQLoc", CStr(flxSales(r, COL_STORAGE_BIN)))
                    .AddWithValue("@SQDesc", CStr(flxSales(r, COL_DESC)))
                    .AddWithValue("@SQQty", decQty)
                    .AddWithValue("@SQUnit", CStr(flxSales(r, COL_UNIT)))
                    .AddWithValue("@SQType", CInt(Val(flxSales(r, COL_TYPE))))
                    ' The price excluding tax is derived from the line amount, as on an invoice:
                    ' 50.00 over 2 units gives 25; a zero quantity stores 0.
                    .AddWithValue("@SQPriceExc", If(decQty = 0, 0D, Math.Round(decTotExc * decRate / decQty, 4)))
                    .AddWithValue("@SQTotExc", Math.Round(decTotExc * decRate, 2))
                    .AddWithValue("@SQTax", Math.Round(decTax * decRate, 2))
                    .AddWithValue("@SQPriceInc", Math.Round(decPriceInc * decRate, 4))
                    .AddWithValue("@SQTotInc", Math.Round(decTotInc * decRate, 2))
                    .AddWithValue("@SQTaxCode", CStr(flxSales(r, COL_TAX_CODE)))
                    .AddWithValue("@SQCurrency", strCurrency)
                    .AddWithValue("@SQForeign", blnIsForeign)
                    .AddWithValue("@SQPriceExcF", If(blnIsForeign AndAlso decQty <> 0, Math.Round(decTotExc / decQty, 4), 0D))
                    .AddWithValue("@SQTotExcF", If(blnIsForeign, decTotExc, 0D))
                    .AddWithValue("@SQTaxF", If(blnIsForeign, decTax, 0D))
                    ' The unconverted price goes to decEaIncTaxF on a foreign document, the column
                    ' the loader reads for foreign order lines.
                    .AddWithValue("@SQPriceIncF", If(blnIsForeign, decPriceInc, 0D))
                    .AddWithValue("@SQTotIncF", If(blnIsForeign, decTotInc, 0D))
                    For i As Integer = 1 To 6
                        .AddWithValue("@SQI" & i, CStr(flxSales(r, SalesGridCols.Inv1 + i - 1)))
                    Next
                    For i As Integer = 1 To 12
                        .AddWithValue("@SQL" & i, CStr(flxSales(r, SalesGridCols.Line1 + i - 1)))
                    Next
                    .AddWithValue("@SQDiscPerc", CDec(Val(flxSales(r, COL_DISC_PERC))))
                    .AddWithValue("@SQDiscAmt", Math.Round(CDec(Val(flxSales(r, COL_DISC_AMT))) * decRate, 2))
                    .AddWithValue("@SQDiscAmtF", If(blnIsForeign, CDec(Val(flxSales(r, COL_DISC_AMT))), 0D))
                    ' The stock quantity falls back to the document quantity when the stock column
                    ' is not numeric, and also seeds the remaining stock quantity.
                    .AddWithValue("@SQStockQty", If(IsNumeric(flxSales(r, COL_DOC_QTY)), CDec(flxSales(r, COL_DOC_QTY)), decQty))
                    .AddWithValue("@SQStockUnit", CStr(flxSales(r, COL_UNIT_BACKUP)))
                    .AddWithValue("@SQSales", CStr(flxSales(r, COL_SALES_PERSON)))
                    .AddWithValue("@SQExtDesc", CStr(flxSales(r, SalesGridCols.ExtendedDescription)))
                End With
                cmdLine.ExecuteNonQuery()
            Next
            ' Checked after the loop, so a grid of blank rows rolls back the header and any
            ' counter change.
            If intLine = 0 Then Throw New InvalidUserOperationException("The document has no lines to record.")

            ' Committed only after every line is written; blnPosted is set once the commit
            ' succeeds.
            Trans.Commit()
            blnPosted = True
            Return False
        Catch ex As Exception
            Try
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' The rollback and the error dialog come before this return, and the connection is
            ' still closed in Finally.
            Return True
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
End Class
End Namespace
