/*
 * Records cash payouts from a drawer session as vendor payments, and works out what a session
 * holds per tender. RecordPaymentProcess does all its reads and writes in one transaction. It
 * picks the payment number, chooses the payable account, posts a two-line journal and inserts the
 * tblVendPay row with the journal id. It then stores the number back in tblLastIDs and, when the
 * session id parses, links the payment to the session and lowers its current value.
 * GetPOSDrsAvailBalByuidSessionID joins on that link to subtract payouts.
 */
using System.Collections.Generic;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;

namespace Palladium.BusinessService.PointOfSale
{
    /// <summary>
    /// Payouts: cash paid to a vendor out of a drawer session. A payout is a vendor payment
    /// (tblVendPay, numbered from tblLastIDs.lngPYNumber) whose journal debits the vendor's payable
    /// and credits the tender's cash account; the session keeps it (tblPOSDrsDT) and its current
    /// value goes down.
    /// </summary>
    public class POSPayoutService : ServiceBase
    {
        public string GetCurrency(string GLNumber) => Scalar<string>("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = GLNumber });

        public VendorCurrencyEntity GetVendorCurrencyCode(string vendorCode) => Single<VendorCurrencyEntity>("SELECT strCurrency AS Currency FROM tblVendors WHERE strVendName = @SQVend", new { SQVend = vendorCode });

        /// <summary>The last payment number used.</summary>
        public long GetNextPaymentDocNumber() => Scalar<long>("SELECT ISNULL(MAX(lngPYNumber), 0) FROM tblLastIDs");

        /// <summary>The first cash tender type (its account a cash account).</summary>
        public TenderTypesEntity GetCashTenderTypeForPayouts()
        {
            // With this order, TOP 1 picks the active cash tender lowest in display order, then by
            // name.
            return Single<TenderTypesEntity>("SELECT TOP 1 T.strName AS Name, T.strDescription AS Description, T.intGLNumber AS GLNumber, CAST(1 AS bit) AS IsCash FROM tblTenderTypes T JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber " +
                "WHERE A.intGroupCode = 1 AND ISNULL(T.bitInActive, 0) = 0 ORDER BY T.intDisplayOrder, T.strName");
        }

        /// <summary>
        /// Returns every used tender type of the session's drawer, cash or not, with IsCash telling
        /// them apart.
        /// </summary>
        public List<TenderTypesEntity> GetCashTenderTypesByDrawer(string sessionId) => new POSDrawerDropService().GetTenderTypesBySeesionID(sessionId).ToList();

        /// <summary>What the session holds in the tender: its opening value for cash, its takings, less drops and payouts.</summary>
        public decimal GetPOSDrsAvailBalByuidSessionID(string sessionId, string paymentTypeName)
        {
            // A session id that does not parse becomes null, which matches no row in any of the
            // four queries.
            var key = new { SQSession = POSDrawerDropService.Session(sessionId), SQTender = paymentTypeName };
            using (var db = Open())
            {
                decimal takings = db.Scalar<decimal>(POSDrawerDropService.TakingsSql, key);
                decimal drops = db.Scalar<decimal>("SELECT ISNULL(SUM(decAmount), 0) FROM tblPOSDrsDrop WHERE uidSessionID = @SQSession AND strTenderTypeName = @SQTender", key);
                decimal payouts = db.Scalar<decimal>("SELECT ISNULL(SUM(P.decAmount), 0) FROM tblVendPay P JOIN tblPOSDrsDT D ON D.strInvDocID = P.strSource WHERE D.uidSessionID = @SQSession AND P.strPaidBy = @SQTender", key);
                // The join finds a row only when the tender's account has group code 1, so only
                // cash tenders start from the opening value.
                decimal opening = db.Scalar<decimal>("SELECT ISNULL(S.decOpenVal, 0) FROM tblPOSDrs S JOIN tblTenderTypes T ON T.strName = @SQTender JOIN tblAccounts A ON A.intGLNumber = T.intGLNumber AND A.intGroupCode = 1 WHERE S.uidSessionID = @SQSession", key);
                // Example: opening 200, takings 350, drops 100 and payouts 50 give 400. A card
                // tender with takings of 150 and nothing else gives 150.
                return opening + takings - drops - payouts;
            }
        }

        public CurrencyEntity GetAccountCurrency(string accountNumber) => new SplitPaymentsService().GetAccountCurrency(accountNumber);

        public string GetExchangeRate(string customerCurrencycode, System.DateTime documentDate) => new CommonService().GetExchangeRate(customerCurrencycode, documentDate);

        /// <summary>Records the payout (its number from the user's PY prefix and the next payment number) and posts it.</summary>
        public POSPayoutEntity RecordPaymentProcess(POSPayoutEntity salesHelperEntity)
        {
            var payout = salesHelperEntity;
            using (var db = Open(true))
            {
                // This takes the larger of the caller's number and the stored number plus one.
                // Stored 120 with caller 118 gives 121, and caller 125 gives 125.
                long number = System.Math.Max(payout.NextPYNumber, db.Scalar<long>("SELECT ISNULL(MAX(lngPYNumber), 0) + 1 FROM tblLastIDs"));
                // A null prefix counts as empty. Prefix "PY " with 121 gives "PY121", and no
                // prefix gives "121".
                payout.DocNumber = (payout.PYNumber ?? "").Trim() + number;
                // The vendor's own AP account is used only when the company option allows it.
                // Otherwise, or when the vendor is not found or has none, the linked AP account is
                // taken.
                string payable = db.Scalar<string>("SELECT CASE WHEN (SELECT TOP 1 ISNULL(bitAllowControlAccAP, 0) FROM tblCoOpts) = 1 THEN intGLNumberAP END FROM tblVendors WHERE strVendName = @SQVend", new { SQVend = payout.VendCode });
                if (string.IsNullOrEmpty(payable)) payable = JournalPosting.LinkedAccount(db, "AP");
                var journal = new JournalPosting(db, payout.DocDate, JournalPosting.ModuleVendors, JournalPosting.EntryPayment, payout.DocNumber, payout.VendCode + " - " + payout.VendDesc);
                journal.Add(payable, payout.Amount, false, payout.Comment);
                // The payable line carries Amount. The cash line carries BankAmount, or Amount
                // when BankAmount is 0. The two lines use opposite flags.
                journal.Add(payout.Account, payout.BankAmount == 0 ? payout.Amount : payout.BankAmount, true, payout.Comment);
                long journalId = journal.Post();
                // The new id is one past the largest present, read inside this transaction.
                long payId = db.Scalar<long>("SELECT ISNULL(MAX(lngVendPayID), 0) + 1 FROM tblVendPay");
                // An exchange value of 0 is stored as 1, and the reversal flags all start at 0.
                db.Execute("INSERT INTO tblVendPay (lngVendPayID, lngJourID, strSource, strComment, dteJournalDate, dteSystemDate, strUserName, strCurrency, decExchange, strBankCurrency, strVendName, intBankAcct, strPaidBy, decAmount, decBankAmount, strReference, bitIsForeign, bitFromInvPaymt, bitReversed, bitReversal) " +
                    "VALUES (@SQPay, @SQJournal, @SQSource, @SQComment, @SQDate, GETDATE(), @SQUser, @SQCurrency, @SQExchange, @SQBankCurrency, @SQVend, @SQAccount, @SQTender, @SQAmount, @SQBankAmount, @SQReference, @SQForeign, 0, 0, 0)",
                    new { SQPay = payId, SQJournal = journalId, SQSource = payout.DocNumber, SQComment = payout.Comment, SQDate = payout.DocDate, SQUser = payout.UserName, SQCurrency = payout.CurrencyCode, SQExchange = payout.ExchangeValue == 0 ? 1 : payout.ExchangeValue,
                        SQBankCurrency = payout.BankCurrency, SQVend = payout.VendCode, SQAccount = payout.Account, SQTender = payout.PaymentTypeName, SQAmount = payout.Amount, SQBankAmount = payout.BankAmount, SQReference = payout.Reference, SQForeign = payout.isForeign });
                // The update has no WHERE, so every row in tblLastIDs takes the number. A row is
                // inserted only when the table is empty.
                if (db.Execute("UPDATE tblLastIDs SET lngPYNumber = @SQNum", new { SQNum = number }) == 0)
                    db.Execute("INSERT INTO tblLastIDs (lngPYNumber) VALUES (@SQNum)", new { SQNum = number });
                var session = POSDrawerDropService.Session(payout.POSDrawerSessionID);
                // Without a parseable session, the payment is recorded and posted but tied to no
                // drawer, so no drawer balance counts it.
                if (session.HasValue)
                {
                    // This tblPOSDrsDT row makes the payout count in the drawer's balance, and it
                    // blocks UnassignDrawer.
                    db.Execute("INSERT INTO tblPOSDrsDT (strInvDocID, uidSessionID) VALUES (@SQDoc, @SQSession)", new { SQDoc = payout.DocNumber, SQSession = session });
                    // The session's running value goes down by Amount, not by BankAmount.
                    db.Execute("UPDATE tblPOSDrs SET decCurrentVal = ISNULL(decCurrentVal, 0) - @SQAmount WHERE uidSessionID = @SQSession", new { SQAmount = payout.Amount, SQSession = session });
                }
                db.Commit();
            }
            return payout;
        }
    }
}
