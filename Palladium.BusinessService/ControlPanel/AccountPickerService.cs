/*
 * Each public list method is a one-line call into Pick. It passes the year table, a fixed SQL
 * predicate for the account category, and the caller's filters. Pick builds one SELECT from active
 * accounts, then adds the category, then the tblAccountsSec access check, then either the
 * revaluation filter or the currency filter. Caller values travel as named parameters in one
 * dictionary, and only fixed text and generated placeholder names go into the SQL string. Many
 * wrappers accept a RevaluationDate that they do not pass on. GetDepartmentFromAccount separately
 * lists the departments an account is kept by.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The account picker's lists: the active accounts of this year (tblAccounts, CY) or last year
    /// (tblAccountsLY, LY) in one category, by number. With the access check on, an account that
    /// tblAccountsSec restricts is offered only to the users it names (an account with no rows
    /// there is open to all, as the account form shows it). Unless all currencies are asked for,
    /// only accounts in the home currency or the given one are offered.
    /// </summary>
    public class AccountPickerService : ServiceBase
    {
        // tblAccounts.intAccType (frmAccount: 1 asset, 2 liability, 3 equity, 4 revenue, 5 expense).
        private const string Asset = "intAccType = 1", Liability = "intAccType = 2", Equity = "intAccType = 3", Revenue = "intAccType = 4", Expense = "intAccType = 5";
        /// <summary>
        /// NoBank treats a null bitBank as not a bank, while Bank needs an explicit 1. An account
        /// with a null flag therefore shows only in the no-bank lists.
        /// </summary>
        private const string NoBank = "ISNULL(bitBank, 0) = 0", Bank = "bitBank = 1";
        // A GL entry may not post to the control accounts the ledgers keep (as the bank manager's lists leave them out).
        private const string GLEntry = "ISNULL(bitLinkCEarnings, 0) = 0 AND ISNULL(bitLinkAR, 0) = 0 AND ISNULL(bitLinkAP, 0) = 0 AND ISNULL(bitLinkDeposit, 0) = 0 AND ISNULL(bitLinkPrePay, 0) = 0";
        /// <summary>
        /// An account qualifies when any account set flagged blnService names it as its asset,
        /// revenue or COGS expense account. UNION merges the three columns into one list of GL
        /// numbers and drops duplicates.
        /// </summary>
        private const string ServiceSets = "intGLNumber IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 1 UNION SELECT intGLRevenue FROM tblAccountSets WHERE blnService = 1 UNION SELECT intGLExpCOGS FROM tblAccountSets WHERE blnService = 1)";

        /// <summary>
        /// category is a raw SQL predicate, and null means no category filter. isGridAccount and
        /// gridAccountList are read only when isForeignCurrencyRevaluation is true.
        /// </summary>
        private List<AccountPickerDisplayEntity> Pick(bool lastYear, string category, bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation = false, bool isGridAccount = false, string gridAccountList = null)
        {
            // All three values are bound even when the SQL never names them. GetReconOnlyCY passes
            // null currencies, but with showAllCurrency true no currency clause is added, so the
            // nulls go unused.
            var fields = new Dictionary<string, object> { ["SQUserName"] = userName, ["SQCurrency"] = currency, ["SQHomeCurrency"] = homeCurrency };
            // The table name comes from one of two literals. Alias A is what the access subqueries
            // below correlate on. A null bitInactive counts as active.
            string sql = "SELECT intGLNumber AS GLNumber, strDesc AS Description FROM " + (lastYear ? "tblAccountsLY" : "tblAccounts") + " A WHERE ISNULL(bitInactive, 0) = 0";
            // The parentheses matter because some categories contain OR. For Revenue plus Expense
            // without them, the text would read "bitInactive... AND intAccType = 4 OR intAccType =
            // 5", and inactive expense accounts would slip through.
            if (category != null)
                sql += " AND (" + category + ")";
            // An account with no tblAccountsSec rows passes for everyone. An account with rows
            // passes only when one of them carries the caller's user name. With glAccountAccess
            // false, no access filter is applied at all.
            if (glAccountAccess)
                sql += " AND (NOT EXISTS (SELECT 1 FROM tblAccountsSec S WHERE S.intGLNumber = A.intGLNumber) OR EXISTS (SELECT 1 FROM tblAccountsSec S WHERE S.intGLNumber = A.intGLNumber AND S.strUserName = @SQUserName))";
            // Revaluation replaces the currency filter entirely. showAllCurrency and currency are
            // ignored, and every home-currency account is left out.
            if (isForeignCurrencyRevaluation)
            {
                // Revaluation offers the foreign currency accounts not yet on the caller's grid.
                sql += " AND strCurrency <> @SQHomeCurrency";
                // Without a grid flag or with an empty list, all foreign-currency accounts stay in
                // the list.
                if (isGridAccount && !string.IsNullOrEmpty(gridAccountList))
                {
                    // The grid's accounts come as a quoted list ('1000' ,'2000')); each goes as a parameter.
                    var accounts = Regex.Matches(gridAccountList, "'((?:[^']|'')*)'").Cast<Match>().Select(m => m.Groups[1].Value.Replace("''", "'")).ToList();
                    // Each captured value is bound as SQGrid0, SQGrid1 and so on in match order.
                    // For "('1000' ,'2000')" these are 1000 and 2000. The placeholder names built
                    // below use the same index, so names and values stay aligned.
                    for (int i = 0; i < accounts.Count; i++)
                        fields["SQGrid" + i] = accounts[i];
                    // When no quoted value was found, no NOT IN clause is added. An empty IN list
                    // is a SQL Server syntax error.
                    if (accounts.Count > 0)
                        sql += " AND intGLNumber NOT IN (" + string.Join(", ", accounts.Select((a, i) => "@SQGrid" + i)) + ")";
                }
            }
            else if (!showAllCurrency)
                sql += " AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQCurrency)";
            // ORDER BY is appended after every filter. The GLNumber and Description aliases are
            // the names the entity is filled by.
            return Query<AccountPickerDisplayEntity>(sql + " ORDER BY intGLNumber", fields);
        }

        /// <summary>
        /// Each category has a CY wrapper on tblAccounts and an LY twin on tblAccountsLY that
        /// differ only in the first argument. RevaluationDate is accepted but never reaches Pick.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(false, null, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetAllAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(true, null, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        /// <summary>
        /// showAllCurrency is forced true, so the null currency and home currency are never
        /// referenced in the SQL.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllAccountsAllCurrencyCY(bool glAccountAccess, string userName) => Pick(false, null, glAccountAccess, true, userName, null, null);
        public IEnumerable<AccountPickerDisplayEntity> GetAllAccountsAllCurrencyLY(bool glAccountAccess, string userName) => Pick(true, null, glAccountAccess, true, userName, null, null);
        /// <summary>
        /// Asset, Equity, Liability, Revenue and Expense lists each filter on one intAccType value.
        /// Only Revenue and Expense also carry the revaluation arguments.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAssetAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Asset, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetAssetAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Asset, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetEquityAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Equity, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetEquityAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Equity, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetExpenseAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(false, Expense, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetExpenseAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(true, Expense, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetLiabilityAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Liability, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetLiabilityAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Liability, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetRevenueAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(false, Revenue, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetRevenueAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(true, Revenue, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        /// <summary>
        /// Keeps accounts whose bitIsLinkedAccount is 0 or null.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllNoLinkedAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, "ISNULL(bitIsLinkedAccount, 0) = 0", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetAllNoLinkedAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, "ISNULL(bitIsLinkedAccount, 0) = 0", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Either type qualifies. This relies on Pick wrapping the category in parentheses.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetRevenueExpenseAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Revenue + " OR " + Expense, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetRevenueExpenseAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Revenue + " OR " + Expense, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Needs bitInventory = 1 exactly, so a null flag is left out.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetInventoryAssetsAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, "bitInventory = 1", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetInventoryAssetsAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, "bitInventory = 1", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Ledger control accounts are excluded, and the revaluation and grid arguments pass
        /// through to Pick.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllGLEntryAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(false, GLEntry, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetAllGLEntryAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(true, GLEntry, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        /// <summary>
        /// Control accounts and banks are both excluded. GetPaymentsDirectAccountsCY uses the same
        /// predicate and returns the same list.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllGLEntryNoBankAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, GLEntry + " AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetAllGLEntryNoBankAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, GLEntry + " AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Reconcilable accounts are always offered in every currency, whatever the caller's
        /// currency.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetReconOnlyCY(bool glAccountAccess, string userName) => Pick(false, "bitRecon = 1", glAccountAccess, true, userName, null, null);
        public IEnumerable<AccountPickerDisplayEntity> GetReconOnlyLY(bool glAccountAccess, string userName) => Pick(true, "bitRecon = 1", glAccountAccess, true, userName, null, null);
        /// <summary>
        /// Payment, receipts, bank and bank-transfer lists all use the same Bank predicate. They
        /// differ only in that the bank lists accept the revaluation arguments.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetPaymentAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetPaymentAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetReceiptsAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetReceiptsAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Bank accounts, with foreign-currency revaluation and grid exclusion available through
        /// Pick.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetBankAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(false, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        public IEnumerable<AccountPickerDisplayEntity> GetBankAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency, bool isForeignCurrencyRevaluation, bool isGridAccount, string GridAccountList, DateTime? RevaluationDate) => Pick(true, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList);
        /// <summary>
        /// Same predicate as GetAllGLEntryNoBankAccountsCY.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetPaymentsDirectAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, GLEntry + " AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetPaymentsDirectAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, GLEntry + " AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetBankTransferAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetBankTransferAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Bank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// The inner parentheses are needed because AND binds tighter than OR. Without them, a
        /// liability bank account would pass.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAssetLiabilityNoBankAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, "(" + Asset + " OR " + Liability + ") AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetAssetLiabilityNoBankAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, "(" + Asset + " OR " + Liability + ") AND " + NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        // VAT is held on the balance sheet, in accounts that are neither banks nor ledger control accounts.
        public IEnumerable<AccountPickerDisplayEntity> GetVATAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, "(" + Asset + " OR " + Liability + ") AND " + NoBank + " AND " + GLEntry, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Last-year twin of the VAT list, on tblAccountsLY.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetVATAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, "(" + Asset + " OR " + Liability + ") AND " + NoBank + " AND " + GLEntry, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        // A POS clearing account is an asset that is neither a bank nor stock.
        public IEnumerable<AccountPickerDisplayEntity> GetPOSClearingAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, Asset + " AND " + NoBank + " AND ISNULL(bitInventory, 0) = 0", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Last-year twin of the POS clearing list. A null bitInventory counts as not stock.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetPOSClearingAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, Asset + " AND " + NoBank + " AND ISNULL(bitInventory, 0) = 0", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Needs bitLinkAddCost = 1 exactly, so a null flag is left out.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetLandedCostAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, "bitLinkAddCost = 1", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetLandedCostAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, "bitLinkAddCost = 1", glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Service account-set accounts, as matched by ServiceSets.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetServiceSetsAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, ServiceSets, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetServiceSetsAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, ServiceSets, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        /// <summary>
        /// Every active non-bank account, control accounts included.
        /// </summary>
        public IEnumerable<AccountPickerDisplayEntity> GetAllAcctsNoBankAccountsCY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(false, NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);
        public IEnumerable<AccountPickerDisplayEntity> GetAllAcctsNoBankAccountsLY(bool glAccountAccess, bool showAllCurrency, string userName, string currency, string homeCurrency) => Pick(true, NoBank, glAccountAccess, showAllCurrency, userName, currency, homeCurrency);

        /// <summary>The departments the account is kept by, with their names.</summary>
        public IEnumerable<DepartmentDisplayEntity> GetDepartmentFromAccount(string glNumber)
        {
            // The LEFT JOIN keeps a department missing from tblDepartments, and its description
            // then falls back to strAcctDept. intDept is cast to text to fill the Department
            // column.
            return Query<DepartmentDisplayEntity>("SELECT CAST(D.intDept AS nvarchar(20)) AS Department, ISNULL(T.strDesc, D.strAcctDept) AS Description FROM tblAccountsDept D LEFT JOIN tblDepartments T ON T.intDept = D.intDept WHERE D.intGLNumber = @SQintGLNumber ORDER BY D.intDept",
                new { SQintGLNumber = glNumber });
        }
    }
}
