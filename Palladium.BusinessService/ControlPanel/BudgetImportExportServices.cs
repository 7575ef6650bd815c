using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The named budgets (tblMultiBudgets) and their twelve periods per account, or per account
    /// and department (tblMultiBudgetsDT), as the budget import/export screens read and write them.
    /// </summary>
    public abstract class MultiBudgetImportExportService : ServiceBase
    {
        protected const string Periods = "decPeriod1, decPeriod2, decPeriod3, decPeriod4, decPeriod5, decPeriod6, decPeriod7, decPeriod8, decPeriod9, decPeriod10, decPeriod11, decPeriod12";

        protected IEnumerable<T> Budgets<T>(string deptFilter) where T : new()
        {
            return Query<T>("SELECT D.intGLNumber, D.intDept, B.strBudgetName, B.strBudgetDesc, " + Periods.Replace("decPeriod", "D.decPeriod") + " FROM tblMultiBudgetsDT D INNER JOIN tblMultiBudgets B ON B.strBudgetName = D.strBudgetName WHERE " + deptFilter + " ORDER BY B.strBudgetName, D.intGLNumber, D.intDept");
        }

        /// <summary>
        /// Writes one row: the budget is added when new (its description updated otherwise) and
        /// the account's (and department's) periods added or replaced. "Success: 1" when the row
        /// was added, "Success: 0" when updated, "Error n: message" when SQL Server refuses it.
        /// </summary>
        protected string ImportBudget(object row, bool byDepartment)
        {
            var fields = Fields(row, "strBudgetName,strBudgetDesc,intGLNumber,intDept," + Periods.Replace(" ", ""), "intDept=" + (byDepartment ? "Dept" : ""));
            string where = "strBudgetName = @strBudgetName AND intGLNumber = @intGLNumber AND " + (byDepartment ? "intDept = @intDept" : "intDept IS NULL");
            try
            {
                using (var db = Open(true))
                {
                    if (db.Execute("UPDATE tblMultiBudgets SET strBudgetDesc = ISNULL(@strBudgetDesc, strBudgetDesc) WHERE strBudgetName = @strBudgetName", fields) == 0)
                        db.Execute("INSERT INTO tblMultiBudgets (strBudgetName, strBudgetDesc) VALUES (@strBudgetName, @strBudgetDesc)", fields);
                    var periods = Periods.Split(',').Select(p => p.Trim()).ToList();
                    bool added = db.Execute("UPDATE tblMultiBudgetsDT SET " + string.Join(", ", periods.Select(p => p + " = ISNULL(@" + p + ", 0)")) + " WHERE " + where, fields) == 0;
                    if (added)
                        db.Execute("INSERT INTO tblMultiBudgetsDT (strBudgetName, intGLNumber, intDept, " + Periods + ") VALUES (@strBudgetName, @intGLNumber, @intDept, " + string.Join(", ", periods.Select(p => "ISNULL(@" + p + ", 0)")) + ")", fields);
                    db.Commit();
                    return "Success: " + (added ? "1" : "0");
                }
            }
            catch (SqlException ex)
            {
                return "Error " + ex.Number + ": " + ex.Message;
            }
        }

        /// <summary>Whether the company has the account.</summary>
        public bool IsGLNumberExist(string glNumber) => Scalar<int>("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = glNumber }) > 0;
    }

    public class AccountBudgetsImportExportService : MultiBudgetImportExportService
    {
        public IEnumerable<AcctMultiBudgetImportExportEntity> GetAccountBudgets() => Budgets<AcctMultiBudgetImportExportEntity>("D.intDept IS NULL");

        public string ImportAccountBudget(AcctMultiBudgetImportExportEntity accountBudgetEntity) => ImportBudget(accountBudgetEntity, false);
    }

    public class DeptBudgetsImportExportService : MultiBudgetImportExportService
    {
        public IEnumerable<DeptMultiBudgetImportExportEntity> GetDepartmentBudgets() => Budgets<DeptMultiBudgetImportExportEntity>("D.intDept IS NOT NULL");

        /// <summary>The department numbers, as text.</summary>
        public IEnumerable<string> GetDepartments() => Values<string>("SELECT CAST(intDept AS nvarchar(20)) FROM tblDepartments ORDER BY intDept");

        public string ImportDepartmentBudget(DeptMultiBudgetImportExportEntity DepartmentBudgetEntity) => ImportBudget(DepartmentBudgetEntity, true);
    }
}
