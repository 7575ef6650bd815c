/*
 * Records and reverses customer receipts and supplies the lookups a receipts screen needs.
 * ReceiptRecord checks the amounts, numbers the receipt, posts its journal through JournalPosting,
 * and writes the payment plus one negative movement per document paid. It then calls Settle and
 * RefreshCustomer, so settlement flags and the customer balance follow the new movements.
 * ProcessReversal posts the journal back, flags the movements reversed and calls the same two
 * helpers, each write path inside one Open(true) scope that ends in Commit. Settle and
 * RefreshCustomer are internal static and take the open Db, so other services can call them within
 * their own scope.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Customer receipts. A receipt is a payment (tblCustPay, numbered lngCustPayID, its source the
    /// RC number) applied to the customer's open documents: each document (tblCustTrans) carries its
    /// movements in tblCustTransDT (the document itself positive, payments negative), and is settled
    /// when they sum to nil. The receipt posts the bank debit against the customer's receivable
    /// (the part not applied to documents goes to the deposits account) through JournalPosting.
    /// </summary>
    public class ReceiptsService : ServiceBase
    {
        /// <summary>
        /// Pairs columns with properties for each read of a whole tblCustPay row, so
        /// GetCustPayDataByPayID and ProcessReversal map a payment the same way.
        /// </summary>
        private const string PayMap = "intBankAcct=BankAcct,strCustName=CustName,intPayBy=,strPaidBy=PayByStr,decExchange=Exchange,blnForeignBank=IsForeignBank,decBankExchange=BankExchange,strWHTaxCode=WHTaxCode,decWHPerc=WHPerc,decWHAmt=WHAmt,decWHAmtF=WHAmtF";

        public ReceiptsService()
        {
        }

        /// <summary>
        /// Hands the connection string to ServiceBase so the service can work against a database
        /// other than the default.
        /// </summary>
        public ReceiptsService(string connectionString) : base(connectionString)
        {
        }

        public CustomerEntity GetCurrencyDataFromCustomer(string CustName) => GetCustData(CustName);

        public CustomerEntity GetCustData(string custName)
        {
            // A missing withholding flag reads as false. The AR and deposit account numbers come
            // back as stored, and ReceiptRecord falls back to the linked accounts when they are
            // empty.
            return Single<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS CustomerDesc, strCurrency AS Currency, strTaxCode AS TaxCode, strWithholdTaxCode AS WithholdTaxCode, ISNULL(bitWithholdTax, 0) AS IsWithholdTax, " +
                "strTenderType AS TenderType, intGLNumberAR AS ARAccount, intGLNumberDeposit AS DepositAccount, decBalDue AS BalDue, strTerm AS Term, strEmail AS Email FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = custName });
        }

        /// <summary>The journal of the bank deposit that took the receipt in (0 when none did).</summary>
        public long GetTrJNumber(long PayID) => Scalar<long>("SELECT ISNULL(MAX(D.lngJourID), 0) FROM tblDepositsCK K JOIN tblDeposits D ON D.strDepDocID = K.strDepDocID WHERE K.lngCustPayID = @SQPay", new { SQPay = PayID });

        public bool GetFromInvPaymt(long PayID) => Scalar<bool>("SELECT ISNULL(bitFromInvPaymt, 0) FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = PayID });

        public decimal GetDecAmountValue(long PayID) => Scalar<decimal>("SELECT ISNULL(decAmount, 0) FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = PayID });

        /// <summary>The tender types a receipt can be paid by.</summary>
        public IEnumerable<string> GetAccountDetails() => Values<string>("SELECT strName FROM tblTenderTypes WHERE ISNULL(bitInActive, 0) = 0 ORDER BY intDisplayOrder, strName");

        public IEnumerable<string> GetTaxCodes() => Values<string>("SELECT strTaxCode FROM tblTaxCodes ORDER BY strTaxCode");

        public CoOptEntity GetCoOptEntity() => Single<CoOptEntity>("SELECT TOP 1 * FROM tblCoOpts");

        /// <summary>The last receipt number used.</summary>
        public long GetRCNumber() => Scalar<long>("SELECT ISNULL(MAX(lngRCNumber), 0) FROM tblLastIDs");

        public string GetCurrency(string GLNumber) => Scalar<string>("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = GLNumber });

        /// <summary>
        /// The argument plays no part in the query: every customer's open documents are read, with
        /// the latest possible date, no search text, and sales orders included.
        /// </summary>
        public IEnumerable<ReceiptsCustomerEntity> GetReceiptsetails(ReceiptsDetailsEntity receiptsDetailsEntity) => GetReceiptsData(null, DateTime.MaxValue, null, true);

        public IEnumerable<AccountEntity> GetAccountListForReceiptsPicker()
        {
            // Only active accounts whose group code is 0, 1 or null are listed.
            return Query<AccountEntity>("SELECT intGLNumber AS GLNumber, strDesc AS Description, intAccType AS AccType FROM tblAccounts WHERE ISNULL(bitInactive, 0) = 0 AND ISNULL(intGroupCode, 0) IN (0, 1) ORDER BY intGLNumber");
        }

        /// <summary>The receipts of the period (of one customer, into one account, when given).</summary>
        public IEnumerable<ReceiptsPickerEntity> GetOpenReceipts(ReceiptPickerCustomEntity receiptPickerCustomEntity)
        {
            var picker = receiptPickerCustomEntity;
            // Leaves out both reversed receipts and the reversal entries themselves. A null or
            // empty customer or account means no filter on it. The end date is compared as earlier
            // than end plus one day, so the whole end day counts. Newest payment first.
            return Query<ReceiptsPickerEntity>("SELECT P.lngCustPayID AS PayId, P.dteJournalDate AS JournalDate, P.strCustName AS CustomerName, C.strCustDesc AS CustomerDesc, P.strSource AS Source, P.strCurrency AS Currency, " +
                "ISNULL(P.bitIsForeign, 0) AS IsForeign, P.decAmount AS Amount, P.decAmountF AS AmountF FROM tblCustPay P LEFT JOIN tblCustomers C ON C.strCustName = P.strCustName " +
                "WHERE ISNULL(P.bitReversed, 0) = 0 AND ISNULL(P.bitReversal, 0) = 0 AND (@SQCust IS NULL OR @SQCust = '' OR P.strCustName = @SQCust) AND (@SQGL IS NULL OR @SQGL = '' OR P.intBankAcct = @SQGL) " +
                "AND (@SQStart IS NULL OR P.dteJournalDate >= @SQStart) AND (@SQEnd IS NULL OR P.dteJournalDate < DATEADD(day, 1, @SQEnd)) ORDER BY P.lngCustPayID DESC",
                new { SQCust = picker.PickedCustomer, SQGL = picker.GLNumber, SQStart = picker.PickerStartDate, SQEnd = picker.PickerEndDate });
        }

        /// <summary>The payment id of a receipt by its number (the latest payment when none is given).</summary>
        public long GetCustPayData(string documentNumber = "")
        {
            // A null or empty number matches every payment and gives the highest id. Otherwise the
            // result is the highest id whose strSource equals the number, or 0 when nothing
            // matches.
            return Scalar<long>("SELECT ISNULL(MAX(lngCustPayID), 0) FROM tblCustPay WHERE @SQDoc = '' OR strSource = @SQDoc", new { SQDoc = documentNumber ?? "" });
        }

        public CustomerPayEntity GetCustPayDataByPayID(long PayID) => Single<CustomerPayEntity>("SELECT * FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = PayID }, PayMap);

        public CustomerPayEntity GetDataForUserForm(long payId) => GetCustPayDataByPayID(payId);

        /// <summary>The documents a receipt paid, with what it paid on each.</summary>
        public IEnumerable<ReceiptsCustomerEntity> GetCustTransData(long payID, int transType)
        {
            // Payment movements are stored negative, so negating them shows what the receipt paid
            // as a positive amount. DueAmountIncl is what the document owed when the movement was
            // written. A transType of 3 is read as the Payment movement type, and any other value
            // is matched as given.
            return Query<ReceiptsCustomerEntity>("SELECT T.lngCustTrID AS LngID, T.strCustName AS CustName, T.strInvDocID AS DocumentNumber, T.strJEDocID AS JEDocID, T.strOrdDocID AS OrderNumber, T.dteJournalDate AS JournalDate, " +
                "T.intTransType AS TransType, T.decInvAmount AS InvAmount, T.decInvAmountF AS InvAmountF, -D.decAmount AS ReceiptAmount, -D.decAmountF AS AmountF, D.decAmtOwingAtTime AS DueAmountIncl " +
                "FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE D.lngCustPayID = @SQPay AND D.intTransType = @SQType ORDER BY T.lngCustTrID",
                new { SQPay = payID, SQType = transType == 3 ? (int)mEnums.PL_CustTransDTType.Payment : transType });
        }

        public bool GetIsHPCustomer(string custName) => Scalar<bool>("SELECT ISNULL(bitIsHP, 0) FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = custName });

        public TenderTypesEntity GetGLNumber(string tendorType) => Single<TenderTypesEntity>("SELECT * FROM tblTenderTypes WHERE strName = @SQName", new { SQName = tendorType });

        /// <summary>
        /// Sums the rates of every component row of the code, 0 when it has none.
        /// </summary>
        public decimal GetRateWTTaxCode(string code) => Scalar<decimal>("SELECT ISNULL(SUM(decRate), 0) FROM tblTaxCodeExt WHERE strTaxCode = @SQCode", new { SQCode = code });

        /// <summary>The customer's withholding tax code.</summary>
        public string GetTaxCode(string custId) => Scalar<string>("SELECT strWithholdTaxCode FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = custId });

        public string GetVatDescription(string custName)
        {
            return Scalar<string>("SELECT X.strDescription FROM tblCustomers C JOIN tblTaxCodes X ON X.strTaxCode = C.strTaxCode WHERE C.strCustName = @SQCust", new { SQCust = custName });
        }

        public string GetCustTransID(string custNumber, string invDocID)
        {
            // Returns the id as text, "0" when the customer has no such invoice.
            return Convert.ToString(Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strCustName = @SQCust AND strInvDocID = @SQDoc", new { SQCust = custNumber, SQDoc = invDocID }));
        }

        /// <summary>
        /// Matches the number as either an invoice id or an order id; with several matches, the
        /// highest id wins.
        /// </summary>
        public long GetCustTransIDByDocNumber(string docNumber) => Scalar<long>("SELECT ISNULL(MAX(lngCustTrID), 0) FROM tblCustTrans WHERE strInvDocID = @SQDoc OR strOrdDocID = @SQDoc", new { SQDoc = docNumber });

        public long GetCustPayIdBySourceDoc(string docNumber) => Scalar<long>("SELECT ISNULL(MAX(lngCustPayID), 0) FROM tblCustPay WHERE strSource = @SQDoc", new { SQDoc = docNumber });

        public long GetJournalIdFromCode(long docNumber) => Scalar<long>("SELECT ISNULL(lngJourID, 0) FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = docNumber });

        /// <summary>The customer's penalty (interest) charges still owing.</summary>
        public IEnumerable<CustomerTransactionDTEntity> GetPenaltySum(string custNumber)
        {
            // Movements that carry an interest date count as penalties. Only those not reversed
            // and on documents not yet settled are returned, in no set order.
            return Query<CustomerTransactionDTEntity>("SELECT D.decAmount AS Amount, D.decAmountF AS AmountF, D.dteJournalDate AS JournalDate, D.intTransType AS TransType FROM tblCustTransDT D JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID " +
                "WHERE T.strCustName = @SQCust AND D.dteIntDate IS NOT NULL AND ISNULL(T.bitSettled, 0) = 0 AND ISNULL(D.bitReversed, 0) = 0", new { SQCust = custNumber });
        }

        /// <summary>
        /// The customer's open documents (all customers' when none is given) as of the receipt date:
        /// what each still owes, its tax and the settlement discount; orders only where receipts on
        /// sales orders are allowed; optionally those whose number holds the search text.
        /// </summary>
        public IEnumerable<ReceiptsCustomerEntity> GetReceiptsData(string custName, DateTime documentDate, string DocumentSearch, bool isAllowReceiptOnSalesOrder)
        {
            // Amount is the sum of a document's movements that are not reversed, which is what it
            // still owes, because the document counts positive and payments negative. An invoice
            // of 100 with 30 paid has rows 100 and -30, giving Amount 70. Documents with no
            // journal date, or dated up to the end of documentDate, are kept. When orders are not
            // allowed, only rows carrying an invoice or journal-entry id remain. An empty custName
            // becomes null, which lists all customers, and OrderNumber falls back to strSoNumber.
            return Query<ReceiptsCustomerEntity>("SELECT T.lngCustTrID AS LngID, T.strCustName AS CustName, T.strInvDepNumber AS Reference, T.strInvDocID AS DocumentNumber, T.strJEDocID AS JEDocID, ISNULL(T.strOrdDocID, T.strSoNumber) AS OrderNumber, " +
                "T.dteJournalDate AS JournalDate, T.intTransType AS TransType, ISNULL(T.decInvAmount, 0) AS InvAmount, ISNULL(T.decInvAmountF, 0) AS InvAmountF, ISNULL(I.decVAT, 0) AS VAT, ISNULL(I.decVATF, 0) AS VATF, " +
                "ISNULL(T.decDiscAvail, 0) AS DiscAvailable, ISNULL(T.decDiscAvailF, 0) AS DiscAvailF, T.dteDiscExpires AS DiscExpires, T.strCurrency AS Currency, ISNULL(T.bitIsForeign, 0) AS IsForeign, " +
                "(SELECT ISNULL(SUM(D.decAmount), 0) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0) AS Amount, " +
                "(SELECT ISNULL(SUM(D.decAmountF), 0) FROM tblCustTransDT D WHERE D.lngCustTrID = T.lngCustTrID AND ISNULL(D.bitReversed, 0) = 0) AS AmountF " +
                "FROM tblCustTrans T LEFT JOIN tblInvoiceDoc I ON I.strInvDocID = T.strInvDocID " +
                "WHERE ISNULL(T.bitSettled, 0) = 0 AND (@SQCust IS NULL OR T.strCustName = @SQCust) AND (T.dteJournalDate IS NULL OR T.dteJournalDate < DATEADD(day, 1, @SQDate)) " +
                "AND (@SQOrders = 1 OR T.strInvDocID IS NOT NULL OR T.strJEDocID IS NOT NULL) AND (@SQSearch = '' OR T.strInvDocID LIKE '%' + @SQSearch + '%' OR T.strOrdDocID LIKE '%' + @SQSearch + '%') " +
                "ORDER BY T.dteJournalDate, T.lngCustTrID",
                new { SQCust = string.IsNullOrEmpty(custName) ? null : custName, SQDate = documentDate, SQOrders = isAllowReceiptOnSalesOrder, SQSearch = DocumentSearch ?? "" });
        }

        /// <summary>
        /// Takes the same path as ReceiptRecord; the drawer-session step depends on
        /// receipt.FromPOS, not on which method was called.
        /// </summary>
        public ReceiptsHelper ReceiptRecordPOS(ReceiptsHelper receiptsHelper, bool isPOSSync = false) => ReceiptRecord(receiptsHelper, isPOSSync);

        /// <summary>
        /// Records the receipt: the payment (numbered on from the user's RC prefix and the next
        /// receipt number), what it pays on each document (ReceiptAmount, plus the discount taken),
        /// the documents it settles, and its journal: the bank (Account) debited with the total,
        /// the discount to the sales discount account, the tax the customer withheld to the accounts
        /// of its withholding tax code, the customer's receivable credited with what the documents
        /// took and the deposits account with the rest. From POS, the drawer session
        /// keeps the receipt. Returns the helper with the payment's id and number.
        /// </summary>
        public ReceiptsHelper ReceiptRecord(ReceiptsHelper receiptsHelper, bool isPOSSync = false)
        {
            var receipt = receiptsHelper;
            // Only lines with a payment or a discount count. A null grid gives no lines, and the
            // whole receipt then goes to deposits.
            var lines = (receipt.ReceiptGridData ?? Enumerable.Empty<ReceiptsCustomerEntity>()).Where(l => l.ReceiptAmount != 0 || l.DiscTaken != 0).ToList();
            decimal applied = lines.Sum(l => l.ReceiptAmount);
            decimal discount = lines.Sum(l => l.DiscTaken);
            // The tax the customer withheld (WithholdTaxAmt, kept negative) is paid by the tax taken, not into the bank.
            decimal withheld = -receipt.WithholdTaxAmt;
            // deposit is the part of the receipt the documents do not take. Example: Total 1000,
            // WithholdTaxAmt -50 (so withheld is 50) and applied 900 give a deposit of 150.
            decimal deposit = receipt.Total + withheld - applied;
            // The check runs before the database is opened, so a receipt that applies more than it
            // holds writes nothing.
            if (deposit < 0)
                throw new InvalidUserOperationException("The amounts applied (" + applied + ") are more than the receipt total (" + receipt.Total + ").");
            // A non-numeric or empty department gives 0, which the payment row stores as null.
            int department = int.TryParse(receipt.DeptAccount, out int dept) ? dept : 0;
            using (var db = Open(true))
            {
                // Takes the larger of the client's next number and the stored counter plus one, so
                // a number used since the screen loaded is skipped.
                long number = Math.Max(receipt.NextRCNumber, db.Scalar<long>("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs"));
                receipt.SourceDoc = (receipt.RCNumber ?? "").Trim() + number;
                // The id is the highest payment id plus one, read inside the same db scope as the
                // insert that uses it. PayID and CustPayID get the same value.
                receipt.PayID = receipt.CustPayID = db.Scalar<long>("SELECT ISNULL(MAX(lngCustPayID), 0) + 1 FROM tblCustPay");
                // A missing customer throws here, after reads only and before any journal or row
                // is written.
                var customer = db.Query<CustomerEntity>("SELECT strCustDesc AS CustomerDesc, intGLNumberAR AS ARAccount, intGLNumberDeposit AS DepositAccount FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = receipt.CustNumber }).FirstOrDefault()
                    ?? throw new InvalidUserOperationException("The customer " + receipt.CustNumber + " does not exist.");
                // Accounts set on the customer win; an empty one falls back to the linked account
                // for that role.
                string ar = !string.IsNullOrEmpty(customer.ARAccount) ? customer.ARAccount : JournalPosting.LinkedAccount(db, "AR");
                string deposits = !string.IsNullOrEmpty(customer.DepositAccount) ? customer.DepositAccount : JournalPosting.LinkedAccount(db, "Deposit");

                var journal = new JournalPosting(db, receipt.DocumentDate, JournalPosting.ModuleCustomers, JournalPosting.EntryReceipt, receipt.SourceDoc, receipt.CustNumber + " - " + customer.CustomerDesc);
                // The flag is false for the bank and discount lines and true for the receivable
                // and deposit lines. Using the example above with a discount of 10 and positive
                // tax shares summing to 50: one side gets 1000 + 10 + 50 = 1060, the other (900 +
                // 10) + 150 = 1060.
                journal.Add(receipt.Account, receipt.Total, false, receipt.SourceDoc, department);
                journal.Add(JournalPosting.LinkedAccount(db, "SalesDisc"), discount, false, receipt.SourceDoc, department);
                // Each tax share is added at its size, with the flag set when the share is
                // negative.
                foreach (var share in SalesService.TaxShares(db, receipt.SelectedWTTaxCode, withheld))
                    journal.Add(share.Key, Math.Abs(share.Value), share.Value < 0, receipt.SourceDoc, department);
                // The receivable takes both the cash applied and the discount, since both reduce
                // what the documents owe.
                journal.Add(ar, applied + discount, true, receipt.SourceDoc, department);
                journal.Add(deposits, deposit, true, receipt.SourceDoc, department);
                // Post returns the journal id that the payment row keeps in lngJourID, which
                // ProcessReversal later reads back.
                long journalId = journal.Post();

                // The currency falls back to the home currency, and an exchange rate of 0 is
                // stored as 1. For a foreign receipt the foreign amount is the AR plus deposit
                // foreign totals, otherwise 0.
                db.Execute("INSERT INTO tblCustPay (lngCustPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, strSource, intBankAcct, decAmount, decDeposit, bitReversed, bitReversal, strComment, intDept, " +
                    "strCurrency, bitIsForeign, decExchange, decAmountF, strBankCurrency, decBankAmount, decBankExchange, blnForeignBank, strPaidBy, bitFromInvPaymt, strWHTaxCode, decWHAmt, bitPrinted) " +
                    "VALUES (@SQPay, GETDATE(), @SQDate, @SQUser, @SQJournal, @SQCust, @SQSource, @SQAccount, @SQTotal, @SQDeposit, 0, 0, @SQComment, @SQDept, @SQCurrency, @SQForeign, @SQExchange, @SQTotalF, @SQBankCurrency, @SQBankAmount, @SQBankExchange, @SQBankForeign, @SQPaidBy, 0, @SQWHCode, @SQWHAmt, 0)",
                    new { SQPay = receipt.PayID, SQDate = receipt.DocumentDate, SQUser = receipt.PL_oCurrentUser, SQJournal = journalId, SQCust = receipt.CustNumber, SQSource = receipt.SourceDoc, SQAccount = receipt.Account, SQTotal = receipt.Total, SQDeposit = deposit,
                        SQComment = receipt.Comment, SQDept = department == 0 ? (int?)null : department, SQCurrency = string.IsNullOrEmpty(receipt.CustomerCurrencyCode) ? receipt.PL_HomeCurrencyCode : receipt.CustomerCurrencyCode, SQForeign = receipt.IsForeign,
                        SQExchange = receipt.CustExchangeRate == 0 ? 1 : receipt.CustExchangeRate, SQTotalF = receipt.IsForeign ? receipt.TotalARAmountF + receipt.TotalDepositsF : 0, SQBankCurrency = receipt.BankCurrency, SQBankAmount = receipt.BankAmount,
                        SQBankExchange = receipt.BankExchange, SQBankForeign = receipt.BankIsForiegn, SQPaidBy = receipt.SelectedTenderType, SQWHCode = receipt.SelectedWTTaxCode, SQWHAmt = receipt.WithholdTaxAmt });
                // Each movement is minus (ReceiptAmount + DiscTaken). An invoice owing 100, paid
                // 98 with a discount of 2, gets -100 and sums to nil, so Settle marks it settled.
                // The foreign amount is written as 0.
                foreach (var line in lines)
                    db.Execute("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, lngCustPayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, bitIsForeign) VALUES (@SQDate, @SQTrans, @SQPay, @SQAmount, @SQType, @SQOwing, 0, 0, 0)",
                        new { SQDate = receipt.DocumentDate, SQTrans = line.LngID, SQPay = receipt.PayID, SQAmount = -(line.ReceiptAmount + line.DiscTaken), SQType = (int)mEnums.PL_CustTransDTType.Payment, SQOwing = line.DueAmountIncl });
                // Settle checks every customer's documents, not only this customer's.
                // RefreshCustomer then rebuilds this customer's totals from the movements just
                // written.
                Settle(db);
                RefreshCustomer(db, receipt.CustNumber);
                // Sets the counter on every row of tblLastIDs to number; a row is inserted only
                // when none exists.
                if (db.Execute("UPDATE tblLastIDs SET lngRCNumber = @SQNum", new { SQNum = number }) == 0)
                    db.Execute("INSERT INTO tblLastIDs (lngRCNumber) VALUES (@SQNum)", new { SQNum = number });
                // Runs only when the session id parses as a Guid. It links the receipt number to
                // the drawer session and adds the total to the drawer's current value, counting a
                // null value as 0.
                if (receipt.FromPOS && Guid.TryParse(receipt.POSDrawerSessionID, out Guid session))
                {
                    db.Execute("INSERT INTO tblPOSDrsDT (strInvDocID, uidSessionID) VALUES (@SQDoc, @SQSession)", new { SQDoc = receipt.SourceDoc, SQSession = session });
                    db.Execute("UPDATE tblPOSDrs SET decCurrentVal = ISNULL(decCurrentVal, 0) + @SQTotal WHERE uidSessionID = @SQSession", new { SQTotal = receipt.Total, SQSession = session });
                }
                // Commit follows the journal, payment, movements, counters and drawer changes.
                db.Commit();
            }
            return receipt;
        }

        /// <summary>
        /// Reverses the receipt (PayID): its journal posted back, its payments on the documents
        /// marked reversed (so they owe again), the payment marked reversed.
        /// </summary>
        public string ProcessReversal(ReceiptsHelper receiptsHelper)
        {
            // Uses PayID first and CustPayID when PayID is 0.
            long pay = receiptsHelper.PayID != 0 ? receiptsHelper.PayID : receiptsHelper.CustPayID;
            using (var db = Open(true))
            {
                var payment = db.Query<CustomerPayEntity>("SELECT * FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = pay }, PayMap).FirstOrDefault()
                    ?? throw new InvalidUserOperationException("The receipt to reverse does not exist.");
                // Checked after the existence check, so a missing payment and an already reversed
                // one give different messages.
                if (db.Scalar<bool>("SELECT ISNULL(bitReversed, 0) FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = pay }))
                    throw new InvalidUserOperationException("The receipt " + payment.Source + " is already reversed.");
                long original = db.Scalar<long>("SELECT ISNULL(lngJourID, 0) FROM tblCustPay WHERE lngCustPayID = @SQPay", new { SQPay = pay });
                // A date left at DateTime.MinValue means today.
                DateTime date = receiptsHelper.DocumentDate == DateTime.MinValue ? DateTime.Today : receiptsHelper.DocumentDate;
                var journal = new JournalPosting(db, date, JournalPosting.ModuleCustomers, JournalPosting.EntryReceipt, payment.Source, "Reversal of " + payment.Source);
                // Rebuilds the original journal line by line. Each entry keeps its account and
                // department (a null department gives 0) and is added at its absolute amount, with
                // the flag set when the stored amount is positive.
                foreach (System.Data.DataRow row in db.Table("SELECT intGLNumber, decAmount, intDept FROM tblJournalEnt WHERE lngJourID = @SQJournal", new { SQJournal = original }).Rows)
                {
                    decimal amount = Convert.ToDecimal(row["decAmount"]);
                    journal.Add(Convert.ToString(row["intGLNumber"]), Math.Abs(amount), amount > 0, "Reversal " + payment.Source, row["intDept"] == DBNull.Value ? 0 : Convert.ToInt32(row["intDept"]));
                }
                journal.Post();
                // Reversed movements drop out of every sum in Settle, GetReceiptsData and
                // RefreshCustomer, so the documents owe again; Settle then reopens those no longer
                // at nil.
                db.Execute("UPDATE tblCustTransDT SET bitReversed = 1 WHERE lngCustPayID = @SQPay", new { SQPay = pay });
                db.Execute("UPDATE tblCustPay SET bitReversed = 1 WHERE lngCustPayID = @SQPay", new { SQPay = pay });
                Settle(db);
                RefreshCustomer(db, payment.CustName);
                db.Commit();
            }
            return Success;
        }

        /// <summary>Marks settled the documents whose movements sum to nil, and open again the others.</summary>
        internal static void Settle(Db db)
        {
            // Both the home and the foreign sums must be nil, with a null foreign amount counting
            // as 0. Example: movements 100, -60 and -40 sum to nil, so the document is settled.
            db.Execute("UPDATE tblCustTrans SET bitSettled = 1 WHERE ISNULL(bitSettled, 0) = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE ISNULL(bitReversed, 0) = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(ISNULL(decAmountF, 0)) = 0)");
            // The reverse pass: reversing the -40 above leaves 40, so the document reopens. A
            // document whose movements are all reversed has no group here and keeps its flag.
            db.Execute("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE ISNULL(bitReversed, 0) = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(ISNULL(decAmountF, 0)) <> 0)");
        }

        /// <summary>
        /// Rebuilds the customer's balance (all movements not reversed, home and foreign) and its
        /// purchases this financial year from its documents, as the program keeps them after postings.
        /// </summary>
        internal static void RefreshCustomer(Db db, string customer)
        {
            // The balance and the foreign balance are the sums of the customer's movements that
            // are not reversed. Year-to-date purchases sum invoices not flagged as history, from
            // the first tblCompany row's year start, or from 1900-01-01 when none is found.
            db.Execute("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(D.decAmount), 0) FROM tblCustTrans T JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID WHERE T.strCustName = @SQCust AND ISNULL(D.bitReversed, 0) = 0), " +
                "decBalDueF = (SELECT ISNULL(SUM(D.decAmountF), 0) FROM tblCustTrans T JOIN tblCustTransDT D ON D.lngCustTrID = T.lngCustTrID WHERE T.strCustName = @SQCust AND ISNULL(D.bitReversed, 0) = 0), " +
                "decYTDPurch = (SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE strCustName = @SQCust AND ISNULL(bitHistoryTrans, 0) = 0 AND dteJournalDate >= ISNULL((SELECT TOP 1 dteYearStarts FROM tblCompany), '1900-01-01')), " +
                "dteUpdated = GETDATE() WHERE strCustName = @SQCust", new { SQCust = customer });
        }

        /// <summary>Keeps a terminal's receipt (as JSON) until it is sent on to the head office.</summary>
        public string SaveOfflineReceiptsData(string receiptsDetailEntity, int receiptActionType)
        {
            // The action type is stored as its decimal text, and the payload is kept as given,
            // without parsing.
            Execute("INSERT INTO tblOfflineReceiptsDT (strReceiptsData, strReceiptActionType, dteCreated) VALUES (@SQData, @SQType, GETDATE())", new { SQData = receiptsDetailEntity, SQType = receiptActionType.ToString() });
            return Success;
        }

        public IEnumerable<OfflineReceiptsDTEntity> GetOfflineReceiptsData()
        {
            // Returns rows whose sync status is not 1, a null status included, oldest id first.
            return Query<OfflineReceiptsDTEntity>("SELECT lngID AS Id, strReceiptsData AS ReceiptsData, strReceiptActionType AS ReceiptActionType FROM tblOfflineReceiptsDT WHERE ISNULL(intSyncStatus, 0) <> 1 ORDER BY lngID");
        }

        public string UpdateReceiptsIsPrintedFlag(long PayID)
        {
            Execute("UPDATE tblCustPay SET bitPrinted = 1 WHERE lngCustPayID = @SQPay", new { SQPay = PayID });
            return Success;
        }
    }
}
