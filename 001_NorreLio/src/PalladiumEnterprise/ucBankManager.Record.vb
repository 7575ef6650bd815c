' Records one bank-manager batch line inside the caller's SqlTransaction, against a customer, a
' supplier or a General Ledger account. Customer and supplier lines share RecordAccountLine, whose
' flag picks the Cust or Vend tables and accounts, while GL lines go through RecordGL. Each path
' first rejects a number already in use by setting a duplicate flag and returning False. It then
' builds and commits a clGLEntry journal and stores its number on bmRow.JournalID before writing
' the document rows that refer to it. It finishes with UpdateLastID. All paths read shared control
' state: the cn connection, the bank in txtAcct1, blnIsForeignBank and the next-number fields.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Recording a line"
    ''' <summary>
    ''' Records a customer line of the batch inside the line's transaction, as a receipt (or, for a
    ''' Payment line, a refund): the journal through clGLEntry (the bank against the customer's
    ''' receivable for what the line's allocations take, the deposit for the rest of bmRow.Deposit,
    ''' the discount taken), the receipt (tblCustPay), its movements on the documents
    ''' (tblCustTransDT), the deposit document, settled documents, the balance and the receipt
    ''' number. Returns False, with blnDuplicateReceiptNumber set, when the number is taken.
    ''' </summary>
    Public Function RecordCustomer(ByVal bmRow As BMSetup, ByVal Trans As SqlTransaction, ByVal cRCTax As clTaxCodes, ByVal cPYTax As clTaxCodes, ByVal strRCNumber As String) As Boolean
        ' True selects the tblCust tables, the receivable and deposit accounts and the
        ' receipt-number counter.
        Return RecordAccountLine(bmRow, Trans, strRCNumber, True)
    End Function

    ''' <summary>
    ''' Records a supplier line as a payment (or, for a Receipt line, a refund), the way
    ''' RecordCustomer records a customer's: tblVendPay, tblVendTransDT, the prepayment document,
    ''' settled documents, the balance and the payment number (blnDuplicatePaymentNumber).
    ''' </summary>
    Public Function RecordVendor(ByVal bmRow As BMSetup, ByVal Trans As SqlTransaction, ByVal cRCTax As clTaxCodes, ByVal cPYTax As clTaxCodes, ByVal strPYNumber As String) As Boolean
        ' False selects the tblVend tables, the payable and prepayment accounts and the
        ' payment-number counter.
        Return RecordAccountLine(bmRow, Trans, strPYNumber, False)
    End Function

    Private Function RecordAccountLine(ByVal bmRow As BMSetup, ByVal Trans As SqlTransaction, ByVal strNumber As String, ByVal blnCustomer As Boolean) As Boolean
        ' X is spliced into every table and column name, so "Cust" gives tblCustPay, lngCustPayID,
        ' strCustName and so on. The two schemas must match apart from this infix, except for the
        ' two document columns chosen separately in the deposit insert.
        Dim X As String = If(blnCustomer, "Cust", "Vend")
        ' The check runs on the same connection and transaction, so it also sees numbers written
        ' by earlier lines of this batch that are not yet committed.
        Dim cmd As New SqlCommand("SELECT COUNT(*) FROM tbl" & X & "Pay WHERE strSource = @SQSource", cn, Trans)
        cmd.Parameters.AddWithValue("@SQSource", strNumber)
        If CInt(cmd.ExecuteScalar()) > 0 Then
            If blnCustomer Then blnDuplicateReceiptNumber = True Else blnDuplicatePaymentNumber = True
            Return False
        End If

        ' Signed in the direction of the document: a receipt from a customer and a payment to a
        ' supplier are positive (bank Totals are positive in, negative out).
        Dim decPaid As Decimal = If(blnCustomer, bmRow.Total, -bmRow.Total)
        ' A line counts as foreign only if it is flagged, has a currency and that currency differs
        ' from home, ignoring case. A flagged line whose currency equals the home code in other
        ' casing posts at rate 1.
        Dim blnForeign As Boolean = bmRow.isForeign AndAlso Len(bmRow.Currency) > 0 AndAlso StrComp(bmRow.Currency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
        ' A zero or negative line rate falls back to 1, so amounts pass through Home unchanged.
        Dim decRate As Decimal = If(blnForeign AndAlso bmRow.CustExchange > 0, bmRow.CustExchange, 1D)
        ' Decimal Math.Round with two places rounds midpoints to even. For example, 123.45 at rate
        ' 1.1 is 135.795, which becomes 135.80.
        Dim Home As Func(Of Decimal, Decimal) = Function(decAmount) Math.Round(decAmount * decRate, 2)
        Dim strCurrency As String = If(blnForeign, bmRow.Currency, PL_HomeCurrencyCode)
        Dim strBank As String = mSysFunctions.GetAccountNumber(txtAcct1.Text)
        Dim strComment As String = If(String.IsNullOrEmpty(bmRow.Comment), bmRow.AccountName & " - " & bmRow.AccountDescription, bmRow.Comment)

        Dim lstAllocs As New List(Of BMAllocations)
        ' Only allocations that bmRow.Legacy_Match accepts and that pay or discount something are
        ' kept. With no ItemsSource the list stays empty, and the whole line goes through Deposit.
        If gcAllocations.ItemsSource IsNot Nothing Then lstAllocs.AddRange(CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations)).Where(AddressOf bmRow.Legacy_Match).Where(Function(a) a.ReceiptAmount <> 0 OrElse a.DiscountTaken <> 0))
        Dim decAllocated As Decimal = lstAllocs.Sum(Function(a) a.ReceiptAmount)
        Dim decDisc As Decimal = lstAllocs.Sum(Function(a) a.DiscountTaken)

        Dim GL As New clGLEntry(Trans, bmRow.Date, strCurrency, decRate, False)
        GL.CallingModule = If(blnCustomer, clGLEntry.JournalModule.aecjm_CustomersAndSales, clGLEntry.JournalModule.aecjm_VendorsAndPurchases)
        GL.BankReconTransType = If(blnCustomer, clGLEntry.BankReconTransTransactionTypes.Receipts, clGLEntry.BankReconTransTransactionTypes.Payments)
        GL.BankReconType = If(blnCustomer, clGLEntry.BankReconTransModuleTypes.Customer, clGLEntry.BankReconTransModuleTypes.Vendor)
        GL.CustVendGenInvID = bmRow.AccountName
        GL.EntryType = If(blnCustomer, clGLEntry.JournalEntryType.aecjet_Receipts, clGLEntry.JournalEntryType.aecjet_Payments)
        GL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
        GL.Comment = strComment
        GL.Source = strNumber

        ' The account side (receivable credited / payable debited) for what the documents take,
        ' the deposit or prepayment for bmRow.Deposit, the discount the other way, and the bank
        ' with the difference, so rounding cannot unbalance the entry.
        Dim strControl As String = If(blnCustomer, GL.GetARAccount(bmRow.AccountName, cn, Trans), GL.GetAPAccount(bmRow.AccountName, cn, Trans))
        If Len(strControl) = 0 Then strControl = If(blnCustomer, GL.LinkedAccounts.AR, GL.LinkedAccounts.AP)
        Dim strDeposit As String = If(blnCustomer, GL.GetDepositAccount(bmRow.AccountName, cn, Trans), GL.GetPrePayAccount(bmRow.AccountName, cn, Trans))
        If Len(strDeposit) = 0 Then strDeposit = If(blnCustomer, GL.LinkedAccounts.Deposits, GL.LinkedAccounts.Prepayments)
        Dim decTaken As Decimal = decAllocated + decDisc
        ' Worked case for a customer: allocations 90, discount 10, deposit 5. Control gets 100
        ' with flag True, deposit 5 with True, discount 10 with False, and the bank 100 + 5 - 10 =
        ' 95 with False. Both sides total 105. For a supplier every flag inverts.
        GL.AddEntry(strControl, Math.Abs(Home(decTaken)), (decTaken > 0) = blnCustomer, strComment, 0, If(blnForeign, Math.Abs(decTaken), 0D), strNumber)
        GL.AddEntry(strDeposit, Math.Abs(Home(bmRow.Deposit)), (bmRow.Deposit > 0) = blnCustomer, strComment, 0, If(blnForeign, Math.Abs(bmRow.Deposit), 0D), strNumber)
        GL.AddEntry(If(blnCustomer, GL.LinkedAccounts.SalesDiscount, GL.LinkedAccounts.PurchaseDiscount), Math.Abs(Home(decDisc)), (decDisc > 0) <> blnCustomer, strComment, 0, If(blnForeign, Math.Abs(decDisc), 0D), strNumber)
        ' The bank amount is built from the three already-rounded home pieces, not from
        ' Home(Total), so the flags' two sides always total the same.
        Dim decBankHome As Decimal = Home(decTaken) + Home(bmRow.Deposit) - Home(decDisc)
        ' A foreign bank carries the line's Total as its foreign amount, independent of whether
        ' the customer or supplier currency is foreign.
        GL.AddEntry(strBank, Math.Abs(decBankHome), (decBankHome > 0) <> blnCustomer, strComment, mSysFunctions.GetDepartmentNumber(txtAcct1.Text), If(blnIsForeignBank, Math.Abs(bmRow.Total), 0D), strNumber, blnIsForeignBank)
        ' The journal must be committed here, because the pay row below stores the journal number
        ' it returns.
        GL.uCommit(True, False, False, 0)
        bmRow.JournalID = GL.RETURNTransJournalNumber

        ' Next ID is MAX + 1 read inside the transaction. An empty table gives 1.
        cmd = New SqlCommand("SELECT ISNULL(MAX(lng" & X & "PayID), 0) + 1 FROM tbl" & X & "Pay", cn, Trans)
        Dim lngPayID As Long = CLng(cmd.ExecuteScalar())
        Dim sqpay As New SqlCommand("INSERT INTO tbl" & X & "Pay (lng" & X & "PayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, str" & X & "Name, strSource, intBankAcct, decAmount, bitReversed, bitReversal, strComment, intPayBy, decDeposit, decDepositF, strCurrency, bitIsForeign, decExchange, bitFromInvPaymt, blnForeignBank, decBankExchange, strBankCurrency, decBankAmount, decBankAmountF, strPaidBy) " &
                                    "VALUES (@SQPayID, @SQSystemDate, @SQDate, @SQUser, @SQJourID, @SQName, @SQSource, @SQBank, @SQAmount, 0, 0, @SQComment, 0, @SQDeposit, @SQDepositF, @SQCurrency, @SQForeign, @SQExchange, 0, @SQForeignBank, @SQBankExchange, @SQBankCurrency, @SQBankAmount, @SQBankAmountF, @SQPaidBy)", cn, Trans)
        sqpay.Parameters.AddWithValue("@SQPayID", lngPayID)
        sqpay.Parameters.AddWithValue("@SQSystemDate", Date.Today)
        sqpay.Parameters.AddWithValue("@SQDate", bmRow.Date)
        sqpay.Parameters.AddWithValue("@SQUser", If(PL_oCurrentUser Is Nothing, "", PL_oCurrentUser.UserName))
        sqpay.Parameters.AddWithValue("@SQJourID", bmRow.JournalID)
        sqpay.Parameters.AddWithValue("@SQName", bmRow.AccountName)
        sqpay.Parameters.AddWithValue("@SQSource", strNumber)
        sqpay.Parameters.AddWithValue("@SQBank", strBank)
        ' decPaid makes the stored amount positive for both a customer receipt and a supplier
        ' payment, and negative for their refunds.
        sqpay.Parameters.AddWithValue("@SQAmount", Home(decPaid))
        sqpay.Parameters.AddWithValue("@SQComment", strComment)
        sqpay.Parameters.AddWithValue("@SQDeposit", Home(bmRow.Deposit))
        sqpay.Parameters.AddWithValue("@SQDepositF", If(blnForeign, bmRow.Deposit, 0D))
        sqpay.Parameters.AddWithValue("@SQCurrency", strCurrency)
        sqpay.Parameters.AddWithValue("@SQForeign", blnForeign)
        sqpay.Parameters.AddWithValue("@SQExchange", decRate)
        sqpay.Parameters.AddWithValue("@SQForeignBank", blnIsForeignBank)
        sqpay.Parameters.AddWithValue("@SQBankExchange", If(blnIsForeignBank, nudBankExchange.Value, 1D))
        sqpay.Parameters.AddWithValue("@SQBankCurrency", If(blnIsForeignBank, strBankCurrencyCode, PL_HomeCurrencyCode))
        sqpay.Parameters.AddWithValue("@SQBankAmount", decBankHome)
        sqpay.Parameters.AddWithValue("@SQBankAmountF", If(blnIsForeignBank, Math.Abs(bmRow.Total), 0D))
        sqpay.Parameters.AddWithValue("@SQPaidBy", If(bmRow.Source, ""))
        sqpay.ExecuteNonQuery()

        ' Movements on the documents: what each allocation pays, its discount, and the deposit
        ' document against the deposit or prepayment.
        Dim sqdt As New SqlCommand("INSERT INTO tbl" & X & "TransDT (dteJournalDate, lng" & X & "TrID, lng" & X & "PayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, decAmtOwingAtTimeF, bitIsForeign) " &
                                   "VALUES (@SQDate, @SQTrID, @SQPayID, @SQAmount, @SQType, @SQOwing, 0, @SQAmountF, @SQOwingF, @SQForeign)", cn, Trans)
        ' Each movement stores the negated amount alongside the owing figure as given. A 90
        ' receipt on a document is written as -90 in home terms, and also in foreign terms when
        ' the line is foreign.
        Dim AddMovement = Sub(lngTrID As Long, intType As Integer, decAmount As Decimal, decOwing As Decimal)
                              sqdt.Parameters.Clear()
                              sqdt.Parameters.AddWithValue("@SQDate", bmRow.Date)
                              sqdt.Parameters.AddWithValue("@SQTrID", lngTrID)
                              sqdt.Parameters.AddWithValue("@SQPayID", lngPayID)
                              sqdt.Parameters.AddWithValue("@SQAmount", -Home(decAmount))
                              sqdt.Parameters.AddWithValue("@SQType", intType)
                              sqdt.Parameters.AddWithValue("@SQOwing", Home(decOwing))
                              sqdt.Parameters.AddWithValue("@SQAmountF", If(blnForeign, -decAmount, 0D))
                              sqdt.Parameters.AddWithValue("@SQOwingF", If(blnForeign, decOwing, 0D))
                              sqdt.Parameters.AddWithValue("@SQForeign", blnForeign)
                              sqdt.ExecuteNonQuery()
                          End Sub
        Dim intPayType As Integer = If(blnCustomer, CInt(mEnums.PL_CustTransDTType.Payment), CInt(PL_VendTransType.Payments))
        For Each oAlloc As BMAllocations In lstAllocs
            ' The movement is tied to the allocation's CustTransID in both customer and supplier
            ' mode.
            If oAlloc.ReceiptAmount <> 0 Then AddMovement(oAlloc.CustTransID, intPayType, oAlloc.ReceiptAmount, oAlloc.DueAmountIncl)
            ' Discount movements use type 3 rather than the pay type, on the same document and
            ' with the same owing figure.
            If oAlloc.DiscountTaken <> 0 Then AddMovement(oAlloc.CustTransID, 3, oAlloc.DiscountTaken, oAlloc.DueAmountIncl)
        Next
        ' A deposit or prepayment becomes its own open document. Its amount is -Deposit, and its
        ' one movement also sums to -Deposit, so the settle step below leaves it unsettled.
        If bmRow.Deposit <> 0 Then
            ' The same MAX + 1 numbering as the pay ID, within the transaction.
            cmd = New SqlCommand("SELECT ISNULL(MAX(lng" & X & "TrID), 0) + 1 FROM tbl" & X & "Trans", cn, Trans)
            Dim lngDepositID As Long = CLng(cmd.ExecuteScalar())
            Dim sqdep As New SqlCommand("INSERT INTO tbl" & X & "Trans (lng" & X & "TrID, str" & X & "Name, dteSystemDate, dteJournalDate, strUserName, " & If(blnCustomer, "strInvDocID", "strInvPDocID") & ", strInvDepNumber, " & If(blnCustomer, "strSoNumber", "strPoNumber") & ", intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitDocReRated, decReRateCumltveValue, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                                        "VALUES (@SQTrID, @SQName, @SQSystemDate, @SQDate, @SQUser, @SQSource, @SQReference, '', @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, @SQExchange, 0, 0, 0, 0, 0, @SQDate, @SQDate)", cn, Trans)
            sqdep.Parameters.AddWithValue("@SQTrID", lngDepositID)
            sqdep.Parameters.AddWithValue("@SQName", bmRow.AccountName)
            sqdep.Parameters.AddWithValue("@SQSystemDate", Date.Today)
            sqdep.Parameters.AddWithValue("@SQDate", bmRow.Date)
            sqdep.Parameters.AddWithValue("@SQUser", If(PL_oCurrentUser Is Nothing, "", PL_oCurrentUser.UserName))
            sqdep.Parameters.AddWithValue("@SQSource", strNumber)
            sqdep.Parameters.AddWithValue("@SQReference", If(blnCustomer, "Deposit", "Prepayment"))
            sqdep.Parameters.AddWithValue("@SQType", If(blnCustomer, CInt(PL_CustTrans_Stage_TransType.ReceiptDepositInvoice), CInt(PL_VendTransType.Payments)))
            sqdep.Parameters.AddWithValue("@SQAmount", -Home(bmRow.Deposit))
            sqdep.Parameters.AddWithValue("@SQAmountF", If(blnForeign, -bmRow.Deposit, 0D))
            sqdep.Parameters.AddWithValue("@SQCurrency", strCurrency)
            sqdep.Parameters.AddWithValue("@SQForeign", blnForeign)
            sqdep.Parameters.AddWithValue("@SQExchange", decRate)
            sqdep.ExecuteNonQuery()
            ' AddMovement negates the amount, so passing Deposit stores -Home(Deposit). The owing
            ' figure is passed as -Deposit directly.
            AddMovement(lngDepositID, If(blnCustomer, CInt(mEnums.PL_CustTransDTType.Invoice), CInt(PL_VendTransType.Invoice)), bmRow.Deposit, -bmRow.Deposit)
        End If

        ' Settled documents and the balance, as the reversal keeps them.
        For Each strSettle As String In {"UPDATE tbl" & X & "Trans SET bitSettled = 1 WHERE bitSettled = 0 AND lng" & X & "TrID IN (SELECT lng" & X & "TrID FROM tbl" & X & "TransDT WHERE bitReversed = 0 GROUP BY lng" & X & "TrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)",
                                         "UPDATE tbl" & X & "Trans SET bitSettled = 0 WHERE bitSettled = 1 AND lng" & X & "TrID IN (SELECT lng" & X & "TrID FROM tbl" & X & "TransDT WHERE bitReversed = 0 GROUP BY lng" & X & "TrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)"}
            cmd = New SqlCommand(strSettle, cn, Trans)
            cmd.ExecuteNonQuery()
        Next
        ' The balance is recomputed from all non-reversed movements of the account's documents
        ' rather than adjusted, so it reflects every earlier posting, not only this line.
        cmd = New SqlCommand("UPDATE " & If(blnCustomer, "tblCustomers", "tblVendors") & " SET decBalDue = (SELECT ISNULL(SUM(DT.decAmount),0) FROM tbl" & X & "Trans T INNER JOIN tbl" & X & "TransDT DT ON T.lng" & X & "TrID = DT.lng" & X & "TrID WHERE T.str" & X & "Name = @SQName AND DT.bitReversed = 0), " &
                             "decBalDueF = (SELECT ISNULL(SUM(DT.decAmountF),0) FROM tbl" & X & "Trans T INNER JOIN tbl" & X & "TransDT DT ON T.lng" & X & "TrID = DT.lng" & X & "TrID WHERE T.str" & X & "Name = @SQName AND DT.bitReversed = 0) WHERE str" & X & "Name = @SQName", cn, Trans)
        cmd.Parameters.AddWithValue("@SQName", bmRow.AccountName)
        cmd.ExecuteNonQuery()

        ' The stored value comes from the control's next-number field, not from strNumber.
        UpdateLastID(If(blnCustomer, "lngRCNumber", "lngPYNumber"), If(blnCustomer, lngNextRCNumber, lngNextPYNumber), Trans)
        Return True
    End Function

    ''' <summary>
    ''' Records a General Ledger line as a cash book document (tblJournalEntryDocCB/DT, which the
    ''' reversal reads back) with its journal: the bank against the line's account, the line's
    ''' taxes (its clTaxLine) on their linked accounts. Returns False, with blnDuplicateGLNumber
    ''' set, when the document number is taken.
    ''' </summary>
    Public Function RecordGL(ByVal bmRow As BMSetup, ByVal Trans As SqlTransaction, ByVal strGLNumber As String) As Boolean
        ' A GL number is taken if it exists in either the ordinary journal document table or the
        ' cash-book one.
        Dim cmd As New SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID) + (SELECT COUNT(*) FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID)", cn, Trans)
        cmd.Parameters.AddWithValue("@SQDocID", strGLNumber)
        If CInt(cmd.ExecuteScalar()) > 0 Then
            blnDuplicateGLNumber = True
            Return False
        End If

        ' A zero Total is treated as a payment.
        Dim blnReceipt As Boolean = bmRow.Total > 0
        Dim decTotal As Decimal = Math.Abs(bmRow.Total)
        Dim strBank As String = mSysFunctions.GetAccountNumber(txtAcct1.Text)
        ' Both the account and its department come from the line's AccountName, just as the bank's
        ' come from txtAcct1.
        Dim strAccount As String = mSysFunctions.GetAccountNumber(bmRow.AccountName)
        Dim intDept As Integer = mSysFunctions.GetDepartmentNumber(bmRow.AccountName)
        Dim strComment As String = If(String.IsNullOrEmpty(bmRow.Comment), txtComment1.Text, bmRow.Comment)

        ' GL lines always post in home currency at rate 1, and every foreign amount below is 0.
        Dim GL As New clGLEntry(Trans, bmRow.Date, PL_HomeCurrencyCode, 1, False)
        GL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
        GL.EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
        GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
        GL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
        GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
        GL.CustVendGenInvID = "0"
        GL.Comment = strComment
        GL.Source = strGLNumber

        ' Receipts credit the account and its taxes and debit the bank; payments the other way.
        Dim decTax As Decimal = 0
        Dim oTaxLine As clTaxLine = TryCast(bmRow.TaxObject, clTaxLine)
        ' Taxes are posted only when the line has a clTaxLine and a nonzero Tax. Each detail's
        ' amount is taken as absolute, and zeros are skipped.
        If oTaxLine IsNot Nothing AndAlso bmRow.Tax <> 0 Then
            For i As Integer = 0 To oTaxLine.Count - 1
                Dim decLineTax As Decimal = Math.Abs(oTaxLine.DetailLine(i).ReturnTaxAmount)
                If decLineTax = 0 Then Continue For
                GL.AddEntry(oTaxLine.DetailLine(i).LinkedAccount, decLineTax, blnReceipt, strComment, 0, 0, strGLNumber)
                decTax += decLineTax
            Next
        End If
        ' The account gets the total less the posted taxes. For a 115 receipt with 15 tax, the
        ' account is credited 100, the tax accounts 15 and the bank debited 115. Without taxes the
        ' account takes all of it.
        GL.AddEntry(strAccount, decTotal - decTax, blnReceipt, strComment, intDept, 0, strGLNumber)
        GL.AddEntry(strBank, decTotal, Not blnReceipt, strComment, mSysFunctions.GetDepartmentNumber(txtAcct1.Text), 0, strGLNumber)
        GL.uCommit(True, False, False, 0)
        bmRow.JournalID = GL.RETURNTransJournalNumber

        ' The cash-book document has a single line, always number 1. Its intGLNumber is the line's
        ' account, while the header's is the bank.
        Dim cmdLine As New SqlCommand("INSERT INTO tblJournalEntryDocCBDT (intGLNumber, strDesc, decLineTotExc, strJEDocID, intType, intLineNo, decLineTotInc, decLineTaxAmt, strLineComment, strTaxCode, intDept, strLineReference) " &
                                      "VALUES (@SQGLNumber, @SQDesc, @SQExc, @SQDocID, @SQType, 1, @SQInc, @SQTax, @SQComment, @SQTaxCode, @SQDept, @SQReference)", cn, Trans)
        cmdLine.Parameters.AddWithValue("@SQGLNumber", strAccount)
        cmdLine.Parameters.AddWithValue("@SQDesc", If(bmRow.AccountDescription, ""))
        cmdLine.Parameters.AddWithValue("@SQExc", decTotal - decTax)
        cmdLine.Parameters.AddWithValue("@SQDocID", strGLNumber)
        cmdLine.Parameters.AddWithValue("@SQType", If(blnReceipt, PL_ReceiptPaymentType.prReceipt, PL_ReceiptPaymentType.prPayment))
        cmdLine.Parameters.AddWithValue("@SQInc", decTotal)
        cmdLine.Parameters.AddWithValue("@SQTax", decTax)
        cmdLine.Parameters.AddWithValue("@SQComment", strComment)
        cmdLine.Parameters.AddWithValue("@SQTaxCode", If(bmRow.TaxCode, ""))
        ' Department 0 is written as NULL.
        cmdLine.Parameters.AddWithValue("@SQDept", If(intDept = 0, DBNull.Value, CObj(intDept)))
        cmdLine.Parameters.AddWithValue("@SQReference", If(bmRow.Reference, ""))
        cmdLine.ExecuteNonQuery()
        ' The header is written after its line, with GETDATE() as system date, unlike the account
        ' path's Date.Today.
        Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDocCB (strJEDocID, dteJournalDate, strComment, lngJourID, intGLNumber, decExchange, strCurrency, dteSystemDate, strUserName, intUpdateBank) " &
                                     "VALUES (@SQDocID, @SQDate, @SQComment, @SQJourID, @SQGLNumber, 1, @SQCurrency, GETDATE(), @SQUser, 0)", cn, Trans)
        cmdDoc.Parameters.AddWithValue("@SQDocID", strGLNumber)
        cmdDoc.Parameters.AddWithValue("@SQDate", bmRow.Date)
        cmdDoc.Parameters.AddWithValue("@SQComment", strComment)
        cmdDoc.Parameters.AddWithValue("@SQJourID", bmRow.JournalID)
        cmdDoc.Parameters.AddWithValue("@SQGLNumber", strBank)
        cmdDoc.Parameters.AddWithValue("@SQCurrency", PL_HomeCurrencyCode)
        cmdDoc.Parameters.AddWithValue("@SQUser", If(PL_oCurrentUser Is Nothing, "", PL_oCurrentUser.UserName))
        cmdDoc.ExecuteNonQuery()

        ' Stores the control's next journal-entry number field.
        UpdateLastID("lngJENumber", lngNextJENumber, Trans)
        Return True
    End Function

    ''' <summary>
    ''' Keeps the number just used in tblLastIDs, so the next line's refresh reads the one after.
    ''' </summary>
    Private Sub UpdateLastID(ByVal strColumn As String, ByVal lngNumber As Long, ByVal Trans As SqlTransaction)
        ' The UPDATE has no WHERE, so every row of tblLastIDs gets the value. The column name is
        ' spliced into the SQL, and the callers here pass only literal names.
        Dim cmd As New SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNum", cn, Trans)
        cmd.Parameters.AddWithValue("@SQNum", lngNumber)
        ' When no row was updated because the table is empty, a row is inserted holding only this
        ' column.
        If cmd.ExecuteNonQuery() = 0 Then
            cmd.CommandText = "INSERT INTO tblLastIDs (" & strColumn & ") VALUES (@SQNum)"
            cmd.ExecuteNonQuery()
        End If
    End Sub
#End Region

End Class
End Namespace
