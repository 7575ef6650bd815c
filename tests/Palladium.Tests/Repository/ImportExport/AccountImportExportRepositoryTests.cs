// 012's AccountImportExportDB on its local path, on a CreateDB company database on the SQL Server
// stand-in: an account imported with a budget whose grid months fill the financial periods, then
// exported back.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Xunit;

namespace Palladium.Tests.Repository.ImportExport
{
    [Collection("SqlServer")]
    public class AccountImportExportRepositoryTests
    {
        public AccountImportExportRepositoryTests(SqlServerFixture server)
        {
            RepositoryDatabase.Open(server);
        }

        [Fact]
        public async Task AccountIsImportedWithItsBudgetAndExportedBack()
        {
            var db = new AccountImportExportDB();
            // A year without a start date begins in January: the grid's Period1 column headed March is financial period 3.
            var months = db.GetFinancialMonths().Split(',').Select((m, i) => Tuple.Create(m, i + 1)).ToList();
            Assert.Equal("March", months[2].Item1);
            var grid = new List<Tuple<string, int>> { Tuple.Create("March", 1) };
            var account = new AccountImportExportEntity { GLNumber = "4000", Description = "Sales", AccType = "4", AccClass = 40, Period1 = 250m };

            Assert.Equal("Success: 1", await db.ImportAccounts(account, "DKK", grid, months));
            account.Description = "Sales of goods";
            Assert.Equal("Success: 0", await db.ImportAccounts(account, "DKK", grid, months));

            var exported = (await db.GetAccountList()).Single();
            Assert.Equal("Sales of goods", exported.Description);
            Assert.Equal(0m, exported.Period1);
            Assert.Equal(250m, exported.Period3);
        }
    }
}
