// 012's budget import/export repositories on their local path, on a CreateDB company database on
// the SQL Server stand-in.
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel.ImportExport;
using Palladium.Entities.ControlPanel;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    [Collection("SqlServer")]
    public class BudgetImportExportRepositoryTests
    {
        /// <summary>
        /// Runs before each test; the repositories take no connection, so the returned string is
        /// not kept.
        /// </summary>
        public BudgetImportExportRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task AccountBudgetRowsAreAddedThenUpdatedAndExported()
        {
            var db = new AccountBudgetsImportExportDB();
            // The test expects "Success: 1" when the budget name and account are new and "Success:
            // 0" when the same pair is imported again and the row is updated.
            Assert.Equal("Success: 1", await db.ImportAccountBudget(new AcctMultiBudgetImportExportEntity { BudgetName = "B26", BudgetDesc = "Budget 2026", GLNumber = "4000", Period1 = 10, Period12 = 20 }));
            Assert.Equal("Success: 0", await db.ImportAccountBudget(new AcctMultiBudgetImportExportEntity { BudgetName = "B26", GLNumber = "4000", Period1 = 15 }));

            var row = (await db.GetAccountBudgets()).Single();
            // The description set by the first import survives the second, which left it null,
            // while Period1 takes the new 15 and Period12, not set the second time, reads 0.
            Assert.Equal(("B26", "Budget 2026", 15m, 0m), (row.BudgetName, row.BudgetDesc, row.Period1, row.Period12));
        }

        [Fact]
        public async Task DepartmentBudgetsAreKeptApartFromAccountBudgets()
        {
            await new AccountBudgetsImportExportDB().ImportAccountBudget(new AcctMultiBudgetImportExportEntity { BudgetName = "B26", GLNumber = "4000", Period1 = 1 });
            var db = new DeptBudgetsImportExportDB();
            // A department budget with the same name and account still counts as new, so
            // department budgets are stored apart from account budgets.
            Assert.Equal("Success: 1", await db.ImportDepartmentBudget(new DeptMultiBudgetImportExportEntity { BudgetName = "B26", GLNumber = "4000", Dept = 2, Period1 = 7 }));

            Assert.Equal(new[] { (2, 7m) }, (await db.GetDepartmentBudgets()).Select(b => (b.Dept.Value, b.Period1)));
            // The account budget written at the start is still the only one after the department
            // import.
            Assert.Single(await new AccountBudgetsImportExportDB().GetAccountBudgets());
            // No account 9999 is seeded, so the check is expected to report false.
            Assert.False(await db.IsGLNumberExist("9999"));
        }
    }
}
