/*
 * Reads the figures of the summary page straight from the ledger tables through the ServiceBase
 * Query helper. The four list methods return whole-table projections with no filter, so the caller
 * does the totalling. The two detail methods pass a chart index to Monthly together with either
 * the current-year tables or the last-year (LY) journal, entry and account tables, so one query
 * shape serves both years. Monthly picks the summed column and the account filter for the index,
 * then groups the entries by year and month.
 */
using System.Collections.Generic;
using Palladium.Entities;
using Palladium.Entities.PartialEntities;

namespace Palladium.BusinessService.Summary
{
    /// <summary>
    /// The figures of the financial summary page: account balances of this and last year, the
    /// invoices, and the monthly charts the main form drew from the journal (frmMain.7.vb).
    /// </summary>
    public class SummaryServices : ServiceBase
    {
        // tblAccounts.intAccClass of the expense classes charted on their own (PL_AccountClass).
        private const int CostOfSales = 35, Interest = 42, Tax = 43;

        public IEnumerable<AccountEntity> GetAccountDetailsList() => Query<AccountEntity>("SELECT intGLNumber AS GLNumber, strDesc, intAccType, intAccClass, decBalance FROM tblAccounts");

        /// <summary>
        /// Last year's accounts carry only type, class and balance: enough for totals by type and
        /// class, but no account can be told apart.
        /// </summary>
        public IEnumerable<AccountsLYEntity> GetAccountDetailsListPY() => Query<AccountsLYEntity>("SELECT intAccType, intAccClass, decBalance FROM tblAccountsLY");

        /// <summary>
        /// History rows (bitHistoryTrans) and foreign totals come back alongside the home totals,
        /// so the caller decides what counts.
        /// </summary>
        public IEnumerable<InvoiceDocPEntity> GetInvoiceDocP() => Query<InvoiceDocPEntity>("SELECT strInvPDocID, dteJournalDate, decTotal, decTotalF, bitIsForeign, strCurrency, strPaidBy, bitHistoryTrans FROM tblInvoiceDocP");

        public IEnumerable<InvoiceDocEntity> GetInvoiceDoc() => Query<InvoiceDocEntity>("SELECT strInvDocID, dteJournalDate, decTotal, decTotalF, bitIsForeign, strCurrency, strPaidBy, bitHistoryTrans FROM tblInvoiceDoc");

        /// <summary>
        /// The current and last year differ only in which tables are read; each index means the
        /// same in both.
        /// </summary>
        public IEnumerable<SummaryDetailEntity> GetSummaryDetailDataCY(int selectedListItemIndex) => Monthly(selectedListItemIndex, "tblJournal", "tblJournalEnt", "tblAccounts");

        public IEnumerable<SummaryDetailEntity> GetSummaryDetailDataPY(int selectedListItemIndex) => Monthly(selectedListItemIndex, "tblJournalLY", "tblJournalEntLY", "tblAccountsLY");

        /// <summary>
        /// Month by month: 10 revenue and 11 profit (as Profit), 12 cost of sales, 13 other
        /// expenses, 14 interest (as Expense); any other index gives no rows.
        /// </summary>
        private List<SummaryDetailEntity> Monthly(int index, string journal, string entries, string accounts)
        {
            // The alias in value decides which entity property gets filled: Profit for indexes 10
            // and 11, Expense for 12 to 14.
            string value, accountFilter;
            switch (index)
            {
                case 10: value = "ISNULL(SUM(E.decAmount), 0) AS Profit"; accountFilter = "intAccType = 4"; break;
                // Profit is credits less debits over the revenue and expense accounts together.
                // For example, 1000 credited to revenue and 600 debited to expenses gives 400.
                case 11: value = "ISNULL(SUM(E.decCredits), 0) - ISNULL(SUM(E.decDebits), 0) AS Profit"; accountFilter = "intAccType = 4 OR intAccType = 5"; break;
                case 12: value = "ISNULL(SUM(E.decAmount), 0) AS Expense"; accountFilter = "intAccType = 5 AND intAccClass = @SQCostOfSales"; break;
                // The tax class is left out here and has no index of its own, so tax shows in no
                // expense chart, though it still counts in profit (11).
                case 13: value = "ISNULL(SUM(E.decAmount), 0) AS Expense"; accountFilter = "intAccType = 5 AND intAccClass <> @SQCostOfSales AND intAccClass <> @SQInterest AND intAccClass <> @SQTax"; break;
                case 14: value = "ISNULL(SUM(E.decAmount), 0) AS Expense"; accountFilter = "intAccType = 5 AND intAccClass = @SQInterest"; break;
                default: return new List<SummaryDetailEntity>();
            }
            // Rows are grouped and ordered by year, then month, but only the month is returned.
            // Within the result, month 12 of one year therefore comes before month 1 of the next.
            return Query<SummaryDetailEntity>("SELECT DATEPART(m, J.dteJournalDate) AS Month, " + value + " FROM " + journal + " J INNER JOIN " + entries + " E ON J.lngJourID = E.lngJourID WHERE E.intGLNumber IN (SELECT intGLNumber FROM " + accounts + " WHERE " + accountFilter + ") GROUP BY DATEPART(yyyy, J.dteJournalDate), DATEPART(m, J.dteJournalDate) ORDER BY DATEPART(yyyy, J.dteJournalDate), DATEPART(m, J.dteJournalDate)",
                new { SQCostOfSales = CostOfSales, SQInterest = Interest, SQTax = Tax });
        }
    }
}
