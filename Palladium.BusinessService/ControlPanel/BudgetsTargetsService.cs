/*
 * Reads and writes twelve period values per row for account budgets, department budgets, named
 * budgets, and customer, sales person and item targets. Readers join a master table to its period
 * table, mostly with a LEFT JOIN, so entries without stored periods still appear with zeros from
 * PeriodsOf; the last-year readers use INNER JOINs and show only entries that have last-year rows.
 * Writers turn each grid row into decPeriod1 to decPeriod12 parameters through PeriodFields,
 * delete what is stored for the key, insert fresh rows, and call Commit once at the end. A named
 * budget is a header row in tblMultiBudgets plus detail rows in tblMultiBudgetsDT, so saving or
 * deleting one touches both tables.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Budgets and targets by period: the accounts' budgets this and last year (tblAcctBudgets,
    /// tblAcctBudgetsLY, by department tblAccountsDeptB / LY), the named budgets (tblMultiBudgets
    /// with tblMultiBudgetsDT) and the customers', sales persons' and items' targets
    /// (tblCustomersT, tblSalesPersonsT, tblInvT).
    /// </summary>
    public class BudgetsTargetsService : ServiceBase
    {
        private const string Periods = "decPeriod1, decPeriod2, decPeriod3, decPeriod4, decPeriod5, decPeriod6, decPeriod7, decPeriod8, decPeriod9, decPeriod10, decPeriod11, decPeriod12";

        /// <summary>The twelve periods of the joined row (alias B), 0 where it has none.</summary>
        private static string PeriodsOf(string alias) => string.Join(", ", Enumerable.Range(1, 12).Select(i => "ISNULL(" + alias + ".decPeriod" + i + ", 0) AS decPeriod" + i));

        /// <summary>
        /// The LEFT JOIN keeps every account; an account with no tblAcctBudgets row gets twelve
        /// zeros from PeriodsOf.
        /// </summary>
        public IEnumerable<AcctBudgetEntity> GetAllAccountsCY() => Query<AcctBudgetEntity>("SELECT A.intGLNumber AS GLNumber, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccounts A LEFT JOIN tblAcctBudgets B ON B.intGLNumber = A.intGLNumber ORDER BY A.intGLNumber");

        /// <summary>
        /// The INNER JOIN lists only accounts that have a last-year row, unlike the current-year
        /// reader, which lists them all.
        /// </summary>
        public IEnumerable<AcctBudgetsLYEntity> GetAllAccountsPY() => Query<AcctBudgetsLYEntity>("SELECT A.intGLNumber AS GLNumber, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccounts A INNER JOIN tblAcctBudgetsLY B ON B.intGLNumber = A.intGLNumber ORDER BY A.intGLNumber");

        /// <summary>
        /// Rows come from tblAccountsDept, one per account and department; the LEFT JOIN matches on
        /// both keys and yields zeros where no budget is stored.
        /// </summary>
        public IEnumerable<AccountsDeptBEntity> GetAllDepartmentsBudgets() => Query<AccountsDeptBEntity>("SELECT D.strAcctDept AS AcctDept, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccountsDept D INNER JOIN tblAccounts A ON A.intGLNumber = D.intGLNumber LEFT JOIN tblAccountsDeptB B ON B.intGLNumber = D.intGLNumber AND B.intDept = D.intDept ORDER BY D.intGLNumber, D.intDept");

        /// <summary>
        /// As with the accounts, last year uses an INNER JOIN, so account-department pairs without
        /// last-year figures drop out.
        /// </summary>
        public IEnumerable<AccountsDeptBLYEntity> GetAllDepartmentsBudgetsPY() => Query<AccountsDeptBLYEntity>("SELECT D.strAcctDept AS AcctDept, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccountsDept D INNER JOIN tblAccounts A ON A.intGLNumber = D.intGLNumber INNER JOIN tblAccountsDeptBLY B ON B.intGLNumber = D.intGLNumber AND B.intDept = D.intDept ORDER BY D.intGLNumber, D.intDept");

        /// <summary>
        /// Inactive customers are left out; a NULL bitInactive counts as active, and the same
        /// filter applies to sales persons and items below.
        /// </summary>
        public IEnumerable<CustomersTEntity> GetAllCustomerTargets() => Query<CustomersTEntity>("SELECT C.strCustName, C.strCustDesc, " + PeriodsOf("T") + " FROM tblCustomers C LEFT JOIN tblCustomersT T ON T.strCustName = C.strCustName WHERE ISNULL(C.bitInactive, 0) = 0 ORDER BY C.strCustName");

        public IEnumerable<SalesPersonsTEntity> GetAllSalesPersonsTargets() => Query<SalesPersonsTEntity>("SELECT S.strSalesName, " + PeriodsOf("T") + " FROM tblSalesPersons S LEFT JOIN tblSalesPersonsT T ON T.strSalesName = S.strSalesName WHERE ISNULL(S.bitInactive, 0) = 0 ORDER BY S.strSalesName");

        public IEnumerable<InvTEntity> GetAllInventoryTargets() => Query<InvTEntity>("SELECT I.strPartNumber, I.strDesc AS [Desc], " + PeriodsOf("T") + " FROM tblInv I LEFT JOIN tblInvT T ON T.strPartNumber = I.strPartNumber WHERE ISNULL(I.bitInactive, 0) = 0 ORDER BY I.strPartNumber");

        /// <summary>
        /// Keeps the targets of the grid's rows (GLNumber holds the customer, sales person or
        /// item): budget type 2 customers, 3 sales persons, 4 items; each row's periods replace
        /// those kept.
        /// </summary>
        public string SaveBudgets(ObservableCollection<BudgetTargetDisplayEntity> budgets, int budgetType)
        {
            string table, key;
            // For example, budgetType 3 writes tblSalesPersonsT keyed by strSalesName; any other
            // value than 2, 3 or 4 throws before a connection is opened.
            switch (budgetType)
            {
                case 2: table = "tblCustomersT"; key = "strCustName"; break;
                case 3: table = "tblSalesPersonsT"; key = "strSalesName"; break;
                case 4: table = "tblInvT"; key = "strPartNumber"; break;
                default: throw new ArgumentOutOfRangeException(nameof(budgetType), budgetType, "Targets are kept for customers (2), sales persons (3) and items (4).");
            }
            using (var db = Open(true))
            {
                // A null collection is treated as empty, so nothing is written, but Commit still
                // runs.
                foreach (var row in budgets ?? new ObservableCollection<BudgetTargetDisplayEntity>())
                {
                    var fields = PeriodFields(row);
                    fields["SQKey"] = row.GLNumber;
                    // Deleting by key and then inserting replaces the stored row whether or not
                    // one existed; when two grid rows share a key, only the later row's periods
                    // remain.
                    db.Execute("DELETE FROM " + table + " WHERE " + key + " = @SQKey", fields);
                    db.Execute("INSERT INTO " + table + " (" + key + ", " + Periods + ") VALUES (@SQKey, " + Periods.Replace("dec", "@dec") + ")", fields);
                }
                // Commit runs once, after every row has been written on this one connection.
                db.Commit();
            }
            return Success;
        }

        private static Dictionary<string, object> PeriodFields(BudgetTargetDisplayEntity row)
        {
            // The order matters: index i holds Period(i+1), so index 0 becomes "decPeriod1".
            decimal[] values = { row.Period1, row.Period2, row.Period3, row.Period4, row.Period5, row.Period6, row.Period7, row.Period8, row.Period9, row.Period10, row.Period11, row.Period12 };
            // The keys match the @decPeriodN parameters; callers add SQKey, and SQName where
            // needed, to this same dictionary.
            return Enumerable.Range(0, 12).ToDictionary(i => "decPeriod" + (i + 1), i => (object)values[i]);
        }

        /// <summary>The named budgets of accounts (or of accounts by department).</summary>
        public IEnumerable<AcctBudgetEntity> GetAllBudgetsList(bool isGLAccount) => Query<AcctBudgetEntity>("SELECT strBudgetName, strBudgetDesc, ISNULL(bitInactive, 0) AS IsInactive FROM tblMultiBudgets WHERE ISNULL(bitGLAccount, 1) = @SQGL ORDER BY strBudgetName", new { SQGL = isGLAccount });

        /// <summary>Every account with its periods in the named budget (0 where it has none).</summary>
        public IEnumerable<AcctBudgetEntity> GetGLBudgets(string budgetName)
        {
            // The budget filter sits in the join rather than in a WHERE clause, so accounts absent
            // from the budget still appear with zeros; a null name is sent as an empty string.
            return Query<AcctBudgetEntity>("SELECT A.intGLNumber AS GLNumber, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccounts A LEFT JOIN tblMultiBudgetsDT B ON B.intGLNumber = A.intGLNumber AND B.intDept IS NULL AND B.strBudgetName = @SQName ORDER BY A.intGLNumber", new { SQName = budgetName ?? string.Empty });
        }

        /// <summary>Every account's department with its periods in the named budget (0 where it has none).</summary>
        public IEnumerable<AccountsDeptBEntity> GetDeptBudgets(string budgetName)
        {
            // As above, the name is tested in the join, so every account-department pair appears,
            // with zeros where the budget has no row for it.
            return Query<AccountsDeptBEntity>("SELECT D.strAcctDept AS AcctDept, A.strDesc AS [Desc], A.intAccType AS AccType, " + PeriodsOf("B") + " FROM tblAccountsDept D INNER JOIN tblAccounts A ON A.intGLNumber = D.intGLNumber " +
                "LEFT JOIN tblMultiBudgetsDT B ON B.intGLNumber = D.intGLNumber AND B.intDept = D.intDept AND B.strBudgetName = @SQName ORDER BY D.intGLNumber, D.intDept", new { SQName = budgetName ?? string.Empty });
        }

        /// <summary>
        /// Adds the named budget (or, isEdit, changes it) with its rows: an account's periods
        /// (GLNumber the account), or an account's department's (GLNumber the account-department
        /// of tblAccountsDept). A name taken already refuses the new budget (SQL Server error 2627).
        /// </summary>
        public string SaveMultiBudgets(ObservableCollection<BudgetTargetDisplayEntity> budgets, bool isGLAccount, string budgetName, string budgetDesc, bool isEdit, bool isInactive)
        {
            using (var db = Open(true))
            {
                var header = new { SQName = budgetName, SQDesc = budgetDesc, SQGL = isGLAccount, SQInactive = isInactive };
                // An edit changes only the description and the inactive flag, keeping bitGLAccount
                // and bitCapex as stored; a new budget always starts with bitCapex 0.
                if (isEdit)
                    db.Execute("UPDATE tblMultiBudgets SET strBudgetDesc = @SQDesc, bitInactive = @SQInactive WHERE strBudgetName = @SQName", header);
                else
                    db.Execute("INSERT INTO tblMultiBudgets (strBudgetName, strBudgetDesc, bitGLAccount, bitInactive, bitCapex) VALUES (@SQName, @SQDesc, @SQGL, @SQInactive, 0)", header);
                // Every detail row is removed before the grid's rows are inserted, so the saved
                // budget holds exactly the grid's rows; a null or empty grid leaves it with none.
                db.Execute("DELETE FROM tblMultiBudgetsDT WHERE strBudgetName = @SQName", header);
                foreach (var row in budgets ?? new ObservableCollection<BudgetTargetDisplayEntity>())
                {
                    var fields = PeriodFields(row);
                    fields["SQName"] = budgetName;
                    fields["SQKey"] = row.GLNumber;
                    // In department mode, INSERT ... SELECT resolves the strAcctDept text into its
                    // intGLNumber and intDept; a key that matches no tblAccountsDept row inserts
                    // nothing and raises no error.
                    if (isGLAccount)
                        db.Execute("INSERT INTO tblMultiBudgetsDT (strBudgetName, intGLNumber, intDept, " + Periods + ") VALUES (@SQName, @SQKey, NULL, " + Periods.Replace("dec", "@dec") + ")", fields);
                    else
                        db.Execute("INSERT INTO tblMultiBudgetsDT (strBudgetName, intGLNumber, intDept, " + Periods + ") SELECT @SQName, intGLNumber, intDept, " + Periods.Replace("dec", "@dec") + " FROM tblAccountsDept WHERE strAcctDept = @SQKey", fields);
                }
                db.Commit();
            }
            return Success;
        }

        public string DeleteMultiBudget(bool isGLAccount, string budgetName)
        {
            using (var db = Open(true))
            {
                var budget = new { SQName = budgetName, SQGL = isGLAccount };
                // The details go first because their subquery finds the budget through its header
                // row; deleting the header first would leave the details behind. Both deletes also
                // require bitGLAccount to match isGLAccount (NULL counts as an account budget), so
                // a budget of the other kind is left untouched.
                db.Execute("DELETE FROM tblMultiBudgetsDT WHERE strBudgetName IN (SELECT strBudgetName FROM tblMultiBudgets WHERE strBudgetName = @SQName AND ISNULL(bitGLAccount, 1) = @SQGL)", budget);
                db.Execute("DELETE FROM tblMultiBudgets WHERE strBudgetName = @SQName AND ISNULL(bitGLAccount, 1) = @SQGL", budget);
                db.Commit();
            }
            return Success;
        }

        /// <summary>A capital expenditure budget cannot be removed here: it refuses one.</summary>
        public string CheckBudgetIsCapexBudget(string budgetName)
        {
            // ISNULL makes a budget with no flag count as not capex; a capex budget throws here
            // instead of returning Success.
            if (Scalar<bool>("SELECT ISNULL(bitCapex, 0) FROM tblMultiBudgets WHERE strBudgetName = @SQName", new { SQName = budgetName }))
                throw new InvalidOperationException("Budget " + budgetName + " is a capital expenditure budget and cannot be removed.");
            return Success;
        }
    }
}
