using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// Exporting and importing the chart of accounts (tblAccounts) with each account's budget of
    /// twelve financial periods (tblAcctBudgets).
    /// </summary>
    public class AccountImpExpService : ServiceBase
    {
        private const string Map = "intGLNumber=GLNumber,strDesc=Description,intAccType=AccType,intGroupCode=GroupCode,intAccClass=AccClass,bitInactive=Inactive";
        private static readonly string Periods = string.Join(", ", Enumerable.Range(1, 12).Select(p => "B.decPeriod" + p));

        public IEnumerable<AccountImportExportEntity> GetAccounts(bool isApiAvail)
        {
            return Query<AccountImportExportEntity>("SELECT A.intGLNumber, A.strDesc, A.intAccType, A.intGroupCode, A.intAccClass, A.bitInactive, A.strField1, A.strField2, A.strField3, A.strField4, A.strField5, A.strField6, " + Periods +
                " FROM tblAccounts A LEFT JOIN tblAcctBudgets B ON B.intGLNumber = A.intGLNumber ORDER BY A.intGLNumber", null, Map);
        }

        /// <summary>
        /// One account added ("Success: 1") or updated ("Success: 0") with its budget; "Error n:
        /// message" when SQL Server refuses it. A grid column headed by a month (name, its Period
        /// number) fills the financial period of that month (name, period); without them Period n
        /// is period n.
        /// </summary>
        public string ImportAccounts(AccountImportExportEntity accountEntities, string homeCurrency, bool isApiAvail, List<Tuple<string, int>> lstGridColsMonthsAndFields, List<Tuple<string, int>> lstMonthsOfFinancialYears)
        {
            var account = accountEntities;
            decimal[] grid = { account.Period1, account.Period2, account.Period3, account.Period4, account.Period5, account.Period6, account.Period7, account.Period8, account.Period9, account.Period10, account.Period11, account.Period12 };
            decimal[] budget = (decimal[])grid.Clone();
            if (lstGridColsMonthsAndFields != null && lstMonthsOfFinancialYears != null && lstGridColsMonthsAndFields.Count > 0)
            {
                budget = new decimal[12];
                foreach (var column in lstGridColsMonthsAndFields)
                {
                    var period = lstMonthsOfFinancialYears.FirstOrDefault(m => m.Item1 == column.Item1);
                    if (period != null && column.Item2 >= 1 && column.Item2 <= 12 && period.Item2 >= 1 && period.Item2 <= 12)
                        budget[period.Item2 - 1] = grid[column.Item2 - 1];
                }
            }
            try
            {
                using (var db = Open(true))
                {
                    bool added = db.Upsert("tblAccounts", "intGLNumber", account, Map);
                    var fields = Enumerable.Range(1, 12).ToDictionary(p => "decPeriod" + p, p => (object)budget[p - 1]);
                    fields["intGLNumber"] = account.GLNumber;
                    string set = string.Join(", ", Enumerable.Range(1, 12).Select(p => "decPeriod" + p + " = @decPeriod" + p));
                    if (db.Execute("UPDATE tblAcctBudgets SET " + set + " WHERE intGLNumber = @intGLNumber", fields) == 0)
                        db.Execute("INSERT INTO tblAcctBudgets (intGLNumber, " + string.Join(", ", fields.Keys.Where(k => k != "intGLNumber")) + ") VALUES (@intGLNumber, " + string.Join(", ", fields.Keys.Where(k => k != "intGLNumber").Select(k => "@" + k)) + ")", fields);
                    db.Commit();
                    return "Success: " + (added ? "1" : "0");
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
        }

        /// <summary>The twelve month names of the financial year, from the month the year starts (tblCompany.dteYearStarts; January without one), comma-separated.</summary>
        public string GetFinancialYears()
        {
            DateTime? start = Scalar<DateTime?>("SELECT TOP 1 dteYearStarts FROM tblCompany");
            int first = start?.Month ?? 1;
            return string.Join(",", Enumerable.Range(0, 12).Select(i => CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName((first - 1 + i) % 12 + 1)));
        }

        public string GetGLAccountSegment() => Scalar<string>("SELECT TOP 1 strGLAccountSegment FROM tblGLSegmentFormatSetup") ?? string.Empty;

        /// <summary>The account classes with the account type each belongs to.</summary>
        public IEnumerable<AccountClassEntity> GetAccountsClass() => Query<AccountClassEntity>("SELECT intAcctClassID, intAcctTypeID FROM tblAccountClass ORDER BY intAcctClassID");

        public IEnumerable<AccountEntity> GetAllAccountsList() => new LinkedAccountService().GetAllAccounts();
    }
}
