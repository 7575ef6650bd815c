// 012's BudgetsTargetsDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: a named budget of accounts is added and read back per account, customer targets are
// kept, and a capital expenditure budget refuses removal.
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ControlPanel
{
    /// <summary>
    /// Shares the SqlServer fixture collection, so these tests do not run in parallel with the
    /// other database tests in it.
    /// </summary>
    [Collection("SqlServer")]
    public class BudgetsTargetsRepositoryTests
    {
        /// <summary>
        /// Seeds two accounts, a customer for the targets, and a budget flagged both as a GL budget
        /// and as capital expenditure for the removal check.
        /// </summary>
        public BudgetsTargetsRepositoryTests(SqlServerFixture server)
        {
            using (var cn = new SqlConnection(RepositoryDatabase.Open(server)))
            using (var cmd = new SqlCommand(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType) VALUES ('4000', 'Sales', 4), ('5000', 'Rent', 5);" +
                "INSERT INTO tblCustomers (strCustName, strCustDesc, bitInactive) VALUES ('C1', 'Customer One', 0);" +
                "INSERT INTO tblMultiBudgets (strBudgetName, strBudgetDesc, bitGLAccount, bitCapex) VALUES ('CAPEX', 'Plant', 1, 1)", cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public async Task NamedBudgetIsAddedAndReadBackPerAccount()
        {
            var db = new BudgetsTargetsDB();
            // Only account 4000 carries values; 5000 gets none, to show how the read fills
            // accounts that were not saved.
            var rows = new ObservableCollection<BudgetTargetDisplayEntity> { new BudgetTargetDisplayEntity { GLNumber = "4000", Period1 = 100, Period12 = 50 } };
            await db.SaveMultiBudgets(rows, true, "B2026", "Plan 2026", false, false);
            Assert.Contains("B2026", (await db.GetAllBudgetsList(true)).Select(b => b.BudgetName));
            var accounts = (await db.GetGLBudgets("B2026")).ToList();
            // The read lists every account, not just the saved ones, in GL number order here: 5000
            // comes back with zero periods.
            Assert.Equal(new[] { "4000", "5000" }, accounts.Select(a => a.GLNumber));
            Assert.Equal(100m, accounts[0].Period1);
            Assert.Equal(50m, accounts[0].Period12);
            Assert.Equal(0m, accounts[1].Period1);
            // Saving a second budget under the existing name is expected to fail with a
            // SqlException raised by the database, not a check in code.
            await Assert.ThrowsAsync<SqlException>(() => db.SaveMultiBudgets(rows, true, "B2026", "Again", false, false));
        }

        [Fact]
        public async Task CustomerTargetsAreKept()
        {
            var db = new BudgetsTargetsDB();
            // In this mode the customer's name travels in the GLNumber field; only Period3 is set.
            await db.SaveBudgets(new ObservableCollection<BudgetTargetDisplayEntity> { new BudgetTargetDisplayEntity { GLNumber = "C1", Period3 = 75 } }, 2);
            var target = (await db.GetAllCustomerTargets()).Single();
            // The description is expected from tblCustomers, not from the saved row, which carried
            // none.
            Assert.Equal("Customer One", target.CustDesc);
            Assert.Equal(75m, target.Period3);
        }

        [Fact]
        public async Task CapitalExpenditureBudgetRefusesRemoval()
        {
            // The seeded CAPEX budget has bitCapex set, and the check is expected to throw
            // InvalidOperationException rather than return a flag.
            await Assert.ThrowsAsync<InvalidOperationException>(() => new BudgetsTargetsDB().CheckBudgetIsCapexBudget("CAPEX"));
        }
    }
}
