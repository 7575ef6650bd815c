/*
 * Deletes old accounting data table by table: a closed year's history rows keyed by its year id,
 * and document headers picked by a condition, mostly a journal date before the cutoff, each with
 * its detail rows. Most document kinds go through the Clear pair. The instance overload opens a Db
 * with Open(true) and commits. The static one deletes each listed detail table's rows whose key is
 * among the headers the condition picks, then the headers. The settled sales and purchase clears
 * call the static overload directly, so that invoice, transaction and payment deletes share one Db
 * and one Commit.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Palladium.Entities;

namespace Palladium.BusinessService.Common
{
    /// <summary>
    /// Clearing old data (001's control panel "Clear Data", run in exclusive mode on the caller's
    /// connection): closed years of history, and documents that are done with (paid, cleared)
    /// dated before the cutoff, each with its detail rows.
    /// </summary>
    public class ClearDataService : ServiceBase
    {
        public ClearDataService(SqlConnection connection) : base(connection)
        {
        }

        /// <summary>
        /// Lists the closed years in fiscal-year order; the YearID it yields is the id
        /// DeleteAcccountHistory takes.
        /// </summary>
        public IEnumerable<AcctHistEntity> GetAllAccountHistory() => Query<AcctHistEntity>("SELECT uidYearID AS YearID, intFiscalYr AS FiscalYear, dteYearStart, dteYearEnd FROM tblAcctHist ORDER BY intFiscalYr");

        /// <summary>Removes the closed year from history: its accounts, departments and journal. Returns 1 when the year was there.</summary>
        public int DeleteAcccountHistory(Guid yearId)
        {
            using (var db = Open(true))
            {
                // The four history tables are emptied of the year before its tblAcctHist row goes;
                // a year id with no rows in them simply deletes nothing there.
                foreach (string table in new[] { "tblAccountsHist", "tblJournalHist", "tblJournalEntHist", "tblAccountsDeptHist" })
                    db.Execute("DELETE FROM " + table + " WHERE uidYearID = @SQYear", new { SQYear = yearId });
                // Only this count is returned; the numbers of detail rows removed above are
                // discarded.
                int count = db.Execute("DELETE FROM tblAcctHist WHERE uidYearID = @SQYear", new { SQYear = yearId });
                db.Commit();
                return count;
            }
        }

        /// <summary>
        /// Bank reconciliation rows have no detail table, so one statement on the base connection
        /// does it; the comparison is strict, so a row dated exactly on the cutoff stays.
        /// </summary>
        public string DeleteBankReconData(DateTime clearOnBefore)
        {
            Execute("DELETE FROM tblBankRecTrans WHERE dteJourDate < @SQClear", new { SQClear = clearOnBefore });
            return Success;
        }

        public string DeleteInventoryTrackingData(DateTime clearOnBefore)
        {
            // Tracking headers go with their two detail tables, matched by lngInvTrackID; the
            // header count from Clear is dropped and Success returned instead.
            Clear("tblInvTracking", "lngInvTrackID", "dteJournalDate < @SQClear", clearOnBefore, "tblInvTrackingDT", "tblInvTrackingDTBin");
            return Success;
        }

        /// <summary>
        /// The returned number is tblTax headers removed, not counting tblTaxDT rows.
        /// </summary>
        public int DeleteTaxSummaryData(DateTime clearOnBefore) => Clear("tblTax", "lngTaxID", "dteJournalDate < @SQClear", clearOnBefore, "tblTaxDT");

        /// <summary>Paid sales invoices (their customer transactions settled) with those transactions, and the receipts no open transaction still uses.</summary>
        public string DeleteSalesInvoiceAndReceipts(DateTime clearOnBefore)
        {
            using (var db = Open(true))
            {
                // Invoices go first, while tblCustTrans still holds the settled rows the IN
                // subquery looks them up by; deleting the transactions first would leave these
                // invoices unmatched and kept.
                Clear(db, "tblInvoiceDoc", "strInvDocID", "dteJournalDate < @SQClear AND strInvDocID IN (SELECT strInvDocID FROM tblCustTrans WHERE bitSettled = 1)", clearOnBefore,
                    "tblInvoiceDocDT", "tblInvoiceDocDTBOM", "tblInvoiceDocDTPrj", "tblInvoiceDocDTSerial", "tblInvoiceDocDTBin", "tblInvoiceDocDTVouchers", "tblInvoiceDocSplitPmt", "tblInvoiceDocDimensions");
                // Removing tblCustTransDT lines here is what frees receipts for the next
                // statement.
                Clear(db, "tblCustTrans", "lngCustTrID", "bitSettled = 1 AND dteJournalDate < @SQClear", clearOnBefore, "tblCustTransDT");
                // A receipt stays while any remaining transaction line still points to it; the IS
                // NOT NULL filter matters because one NULL in a NOT IN list makes the test unknown
                // for every row, so no receipt would be deleted.
                db.Execute("DELETE FROM tblCustPay WHERE dteJournalDate < @SQClear AND lngCustPayID NOT IN (SELECT lngCustPayID FROM tblCustTransDT WHERE lngCustPayID IS NOT NULL)", new { SQClear = clearOnBefore });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Cleared quotes, sales orders and repair orders.</summary>
        public string DeleteDocumentSalesModule(DateTime clearOnBefore)
        {
            // Detail rows are picked with the same cleared-and-dated condition, so lines of orders
            // not yet cleared are untouched.
            Clear("tblOrderDoc", "strOrdDocID", "bitCleared = 1 AND dteJournalDate < @SQClear", clearOnBefore, "tblOrderDocDT", "tblOrderDocDTBOM", "tblOrderDocDTPrj", "tblOrderDocDTSerial");
            return Success;
        }

        /// <summary>Paid purchase invoices (their vendor transactions settled) with those transactions, and the payments no open transaction still uses.</summary>
        public string DeletePurchaseAndPayment(DateTime clearOnBefore)
        {
            using (var db = Open(true))
            {
                // Same order as the sales side: purchase invoices are removed while tblVendTrans
                // can still say which ones are settled.
                Clear(db, "tblInvoiceDocP", "strInvPDocID", "dteJournalDate < @SQClear AND strInvPDocID IN (SELECT strInvPDocID FROM tblVendTrans WHERE bitSettled = 1)", clearOnBefore,
                    "tblInvoiceDocPDT", "tblInvoiceDocPDTPrj", "tblInvoiceDocPDTSerial", "tblInvoiceDocPDTAddCosts", "tblInvoiceDocPDimensions");
                Clear(db, "tblVendTrans", "lngVendTrID", "bitSettled = 1 AND dteJournalDate < @SQClear", clearOnBefore, "tblVendTransDT");
                // Payments still referenced by a remaining tblVendTransDT line stay; NULL ids are
                // filtered out so the NOT IN can match at all.
                db.Execute("DELETE FROM tblVendPay WHERE dteJournalDate < @SQClear AND lngVendPayID NOT IN (SELECT lngVendPayID FROM tblVendTransDT WHERE lngVendPayID IS NOT NULL)", new { SQClear = clearOnBefore });
                db.Commit();
            }
            return Success;
        }

        /// <summary>Cleared purchase orders and requisitions.</summary>
        public string DeletePurchaseModuleDocument(DateTime clearOnBefore)
        {
            Clear("tblOrderDocP", "strOrdPDocID", "bitCleared = 1 AND dteJournalDate < @SQClear", clearOnBefore, "tblOrderDocPDT", "tblOrderDocPDTPrj", "tblOrderDocPDTSerial");
            return Success;
        }

        /// <summary>Customers with no invoice, order or transaction left.</summary>
        public string DeleteCustWithoutSales()
        {
            // Each subquery drops NULL names, since a single NULL would keep every customer;
            // running this after the document clears lets more customers qualify.
            Execute("DELETE FROM tblCustomers WHERE strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE strCustName IS NOT NULL) AND strCustName NOT IN (SELECT strCustName FROM tblOrderDoc WHERE strCustName IS NOT NULL) " +
                "AND strCustName NOT IN (SELECT strCustName FROM tblCustTrans WHERE strCustName IS NOT NULL)");
            return Success;
        }

        /// <summary>
        /// Adjustment documents carry no paid or cleared flag, so the date alone selects them.
        /// </summary>
        public int DeleteInvModuleDoc(DateTime clearOnBefore) => Clear("tblInvAdjDoc", "strAdjDocID", "dteJournalDate < @SQClear", clearOnBefore, "tblInvAdjDocDT", "tblInvAdjDocDTPrj", "tblInvAdjDocDTSerial");

        public int DeleteInvAssemblyDocument(DateTime clearOnBefore) => Clear("tblInvAsmDoc", "strAsmDocID", "dteJournalDate < @SQClear", clearOnBefore, "tblInvAsmDocDT", "tblInvAsmDocDTBin", "tblInvAsmDocDTSerial");

        public int DeleteInvTrafDocument(DateTime clearOnBefore) => Clear("tblInvTrfDoc", "strTrfDocID", "dteJournalDate < @SQClear", clearOnBefore, "tblInvTrfDocDT", "tblInvTrfDocDTSerial");

        /// <summary>Items with nothing on hand that no sale, purchase or stock movement names, with their locations.</summary>
        public string DeleteInvItemsWithoutSales()
        {
            // An item qualifies only with zero or NULL on hand and no line naming it in sales or
            // purchase invoices or orders, or in inventory tracking.
            const string unused = "ISNULL(decSumOnHand, 0) = 0 AND strPartNumber NOT IN (SELECT strPartNumber FROM tblInvoiceDocDT WHERE strPartNumber IS NOT NULL) AND strPartNumber NOT IN (SELECT strPartNumber FROM tblOrderDocDT WHERE strPartNumber IS NOT NULL) " +
                "AND strPartNumber NOT IN (SELECT strPartNumber FROM tblInvoiceDocPDT WHERE strPartNumber IS NOT NULL) AND strPartNumber NOT IN (SELECT strPartNumber FROM tblOrderDocPDT WHERE strPartNumber IS NOT NULL) AND strPartNumber NOT IN (SELECT strPartNumber FROM tblInvTrackingDT WHERE strPartNumber IS NOT NULL)";
            // The condition uses no @SQClear, so DateTime.MinValue only fills the parameter Clear
            // always sends; tblInvExt rows are deleted first, matched by strPartNumber.
            Clear("tblInv", "strPartNumber", unused, DateTime.MinValue, "tblInvExt");
            return Success;
        }

        public int DeleteDepositSlips(DateTime clearOnBefore) => Clear("tblDeposits", "strDepDocID", "dteJournalDate < @SQClear", clearOnBefore, "tblDepositsA", "tblDepositsCA", "tblDepositsCK");

        public int DeleteJournalEntryDoc(DateTime clearOnBefore) => Clear("tblJournalEntryDoc", "strJEDocID", "dteJournalDate < @SQClear", clearOnBefore, "tblJournalEntryDocDT", "tblJournalEntryDocDTPrj", "tblJournalEntryDocDTApplied");

        /// <summary>
        /// Wraps one header-plus-details clear in its own Db and Commit and returns the header
        /// count.
        /// </summary>
        private int Clear(string header, string key, string where, DateTime clearOnBefore, params string[] details)
        {
            using (var db = Open(true))
            {
                int count = Clear(db, header, key, where, clearOnBefore, details);
                db.Commit();
                return count;
            }
        }

        /// <summary>Deletes the header rows the condition picks, their detail rows (by the key) first; how many headers went.</summary>
        private static int Clear(Db db, string header, string key, string where, DateTime clearOnBefore, params string[] details)
        {
            // Each detail delete reruns the header condition as a subquery, so it has to come
            // before the header delete. For tblTax it builds: DELETE FROM tblTaxDT WHERE lngTaxID
            // IN (SELECT lngTaxID FROM tblTax WHERE dteJournalDate < @SQClear). With no details,
            // only headers go.
            foreach (string detail in details)
                db.Execute("DELETE FROM " + detail + " WHERE " + key + " IN (SELECT " + key + " FROM " + header + " WHERE " + where + ")", new { SQClear = clearOnBefore });
            // The where text is joined in as is, so it must be a complete SQL condition, referring
            // to no parameter other than @SQClear.
            return db.Execute("DELETE FROM " + header + " WHERE " + where, new { SQClear = clearOnBefore });
        }
    }
}
